Imports Excel = Microsoft.Office.Interop.Excel

Module Print

    '*******************************************
    '****PRINTING  =============================
    '*******************************************
    Friend Sub Call_Prt_Spread(Optional ByRef bPreview As Boolean = True)
        '----------------------------------------------------
        'purpose:  call prt_spread routine
        '----------------------------------------------------

        Try

            ' The grids are tested in this order and only the first visible one is printed. If
            ' none is visible, nothing happens.
            Dim sID As String = CurrentAction_ID()
            Dim sNLINForm As Regress_form
            sNLINForm = EZQforms.RegressForm
            With sNLINForm
                If .spdData.Visible = True Then
                    Prt_Spread(.spdData, .spdData_Sheet1, sID, "Regression Data", bPreview)

                ElseIf .spdShow.Visible = True Then
                    Prt_Spread(.spdShow, .spdShow_Sheet1, sID, .lbl_spdShow.Text, bPreview)

                ElseIf .spdShow_Proj.Visible = True Then
                    Prt_Spread(.spdShow_Proj, .spdShow_Proj_Sheet1, sID, .lbl_spdShow_Proj.Text, bPreview)

                End If 'spd visible test
            End With 'sNLINform

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Call_Prt_Spread")
        End Try
    End Sub 'Call_Prt_Spread

    ''' <summary>
    ''' Prints or previews all cells from row 0 and column 0, with row and column headers, a title
    ''' header and a file, version and page footer.
    ''' </summary>
    Friend Sub Prt_Spread(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As FarPoint.Win.Spread.SheetView, ByVal ID As String, ByVal Title As String, Optional ByVal bPreview As Boolean = True)
        '----------------------------------------------------
        'purpose:  open print dialog and print spreadsheet
        'Recognizes text in 2 columns and 5 rows
        '----------------------------------------------------
        'incoming:
        ' FPSpd
        ' FPSheet
        ' ID = name of output to be printed (as displayed on form)
        ' Title = regression data ID (how it will be displayed on output)

        'outgoing:
        '  printout

        Try

            Dim sInfo As String = String.Empty
            Dim pmPage As New FarPoint.Win.Spread.PrintInfo
            Dim prtMar As New FarPoint.Win.Spread.PrintMargin(25, 25, 5, 5, 25, 100)

            'two static rows (1 & 2)whether or not displayed, so the printsheet function below removes the last row.
            'thus, remove the duplicate row on spread by decrementing the last row
            'if these are not included, adjust here
            Dim iNumBlankRows As Integer = 0
            ' These outputs end with one extra row that is left out of the printed range.
            If (ID = "reg.coeff") Or (ID = "reg.residuals") Then
                iNumBlankRows = 1
            End If

            'set up print info
            With pmPage
                .UseSmartPrint = True
                .BestFitCols = False
                .BestFitRows = False
                .PrintType = FarPoint.Win.Spread.PrintType.CellRange
                .ShowColor = False
                .Margin = prtMar
                .ColStart = 0
                .RowStart = 0
                .ColEnd = FPsheet.ColumnCount - 1
                ' For example, 20 rows with one blank row gives RowEnd 18, so rows 0 to 18 are
                ' printed.
                .RowEnd = FPsheet.RowCount - 1 - iNumBlankRows
                .ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Show
                .ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Show
                .ZoomFactor = 1
                .Centering = FarPoint.Win.Spread.Centering.Horizontal
                ' Header and footer use Spread's slash codes for alignment, font and line breaks,
                ' with inner quotes doubled for VB.
                .Header = "/c/fb1/fz""16""EZ-Quant /n /c/fz""12""" & Title
                .Footer = "/L/fz""8""File:  " & sEZQFile(0) & "/n /n/L/fz""10""EZ-Quant (Ver. " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & ")/C  Page /p of /pc   /R" & Date.Now.ToString

                .Preview = bPreview
                .ShowPrintDialog = True 'this does not help hide part of spd from being printed
            End With 'pmPage

            ' PrintInfo and the preview dialog are set on the sheet before PrintSheet so that it
            ' uses them.
            FPsheet.PrintInfo = pmPage
            If bPreview Then
                Dim PrintPreviewDialog1 As New PrintPreviewDialog
                With PrintPreviewDialog1
                    .Top = EZQforms.RegressForm.Top
                    .Left = EZQforms.RegressForm.Left
                    .Width = EZQforms.RegressForm.Width
                    .Height = EZQforms.RegressForm.Height
                    .WindowState = FormWindowState.Maximized
                End With 'PrintPreviewDialog1
                FPSpd.SetPrintPreview(PrintPreviewDialog1)
            End If 'peview

            FPSpd.PrintSheet(FPsheet)

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Prt_Spread")
        End Try
    End Sub 'Prt_Spread

    '*******************************************
    '****PRINTING TO EXCEL =====================
    '*******************************************

    Friend Sub Call_Prt_SpreadToXL()
        '----------------------------------------------------
        'purpose:  call prt_spread_toExcel routine
        '----------------------------------------------------

        Try

            Dim sID As String = CurrentAction_ID()
            Dim sNLINForm As Regress_form
            sNLINForm = EZQforms.RegressForm
            With sNLINForm
                ' Graph IDs copy the chart instead of a grid, and IDs not listed here do nothing.
                Select Case sID
                    Case "reg.data"
                        Prt_SpreadToXL(.spdData_Sheet1, sID, "Regression Data")
                    Case "reg.coeff", "reg.results", "reg.residuals"
                        Prt_SpreadToXL(.spdShow_Sheet1, sID, .lbl_spdShow.Text)
                    Case "reg.projections"
                        Prt_SpreadToXL(.spdShow_Proj_Sheet1, sID, .lbl_spdShow_Proj.Text)

                    Case "reg.graph.scatterplot", "reg.graph.results", "reg.graph.projections"
                        CopyXLGraph()
                End Select

            End With 'sNLINform

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Call_Prt_SpreadToXL")
        End Try
    End Sub 'Call_Prt_SpreadToXL

    ''' <summary>
    ''' Exports one spread sheet to an Excel worksheet: a title block on top, then the column header
    ''' rows, then the data rows, with section labels restored after autofit.
    ''' </summary>
    Friend Sub Prt_SpreadToXL(ByRef FPsheet As FarPoint.Win.Spread.SheetView, ByVal ID As String, ByRef Title As String)
        '------------------------------------------------------
        'purpose: spreadsheet to excel
        'Recognizes text in 2 columns and 5 rows
        '-----------------------------------------------------
        'incoming:
        ' FPSheet
        ' ID = name of output to be printed (as displayed on form)
        ' Title = regression data ID (how it will be displayed on output)

        'modified 5/30/2007 to discount lower-most static row from rowcount for coefficients
        'modified 5/30/2007: Ctypes are not converted when printed to excel..
        '----------------------------------------------------------------
        'modified 6/19/2007, REMOVED Title row from top of excel sheet,
        ' because Prt to XL was being called by the prt_regress routine there
        ' therefore, all data will be written to the prt_regress title row.
        '----------------------------------------------------------------

        Dim bexcelOK As Boolean = False
        'check that excel file is valid
        If Not bExcelObjOK(bexcelOK) Then
            Display_Dialog("Unable to write to Excel", "EZ-Quant Regression Analysis", "/O")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim sBuild As New System.Text.StringBuilder
        Dim ColHeaders As String = String.Empty
        Dim iSpdRow As Integer
        Dim iXLRow As Integer
        Dim XLCol As Integer 'excel equivalent columns
        Dim ColCnt As Integer
        Dim iColOffset As Integer
        Dim iNextXLRow As Integer
        Dim iObsXLRow As Integer

        Dim iStartXLRow As Integer = 0
        Dim iStartXLCol As Integer = 0
        ' Rows 1 to 6 hold the title, version, date and file details. Header rows start at row
        ' iTitleRows + 1, which is row 8 normally and row 7 for results.
        Dim iTitleRows As Integer = 7
        Dim iNumBlankRows As Integer = 0
        If (ID = "reg.results") Then iTitleRows = 6
        ' Only the coefficients export drops the last spread row, while printing drops it for
        ' residuals too.
        If (ID = "reg.coeff") Then iNumBlankRows = 1

        Try
            Dim exwb As Excel.Workbook
            Dim exsheet As Excel.Worksheet
            With EZQforms.RegressForm
                .pnlProgressbar.Visible = True
                .ProgressBar.Minimum = 0
                .ProgressBar.Maximum = FPsheet.RowCount - iNumBlankRows
                .ProgressBar.Value = 1
            End With 'RegressForm

            Title = Replace(Title, Environment.NewLine, vbCrLf)

            exwb = Nothing
            exsheet = Nothing

            ' Exit Sub here still runs Finally, which hides the progress panel.
            If Not (GetTargetWorksheet(exsheet, exwb, sWBPrintToXL, "(new worksheet)")) Then Exit Sub

            ' The name is saved so the next export passes this sheet's name to GetTargetWorksheet.
            sWBPrintToXL = exsheet.Name

            'turn screen updating off
            With MyExcel
                ' Screen updating is turned back on near the end of this block, after all cells
                ' are written.
                .ScreenUpdating = False
                exsheet.Activate()
                Dim exrng As FarPoint.Win.Spread.Cell

                '***spread COLHEADER ******
                iXLRow = iTitleRows  'enumerate row to write to Excel-
                For iSpdRow = 0 To FPsheet.ColumnHeaderRowCount - 1   'start at spread row 1

                    'write next row to excel
                    iXLRow += 1
                    XLCol = 0      'enumerate col to write to Excel
                    For ColCnt = 0 To FPsheet.SheetCorner.Columns.Count - 1 'cols in cornerc-spd's cols may be out of order
                        XLCol += 1
                        exrng = FPsheet.SheetCorner.Cells(iSpdRow, ColCnt)
                        Spread_CellValue_To_Excel(exrng, iXLRow, XLCol)
                        If ID = "reg.data" Then
                            .Cells(iXLRow, XLCol).HorizontalAlignment = Excel.Constants.xlCenter
                        End If
                    Next ColCnt

                    For ColCnt = 0 To FPsheet.ColumnCount - 1

                        ' Hidden columns are skipped without advancing XLCol, so the Excel columns
                        ' stay contiguous. The data rows use the same test, so headers and values
                        ' line up.
                        If FPsheet.Columns(ColCnt).Visible Then
                            XLCol += 1
                            exrng = FPsheet.ColumnHeader.Cells(iSpdRow, ColCnt)
                            Spread_CellValue_To_Excel(exrng, iXLRow, XLCol)
                            If ID = "reg.data" Then
                                .Cells(iXLRow, XLCol).HorizontalAlignment = Excel.Constants.xlCenter
                            End If
                        End If

                    Next ColCnt

                Next iSpdRow

                '***spread DATA ******

                For iSpdRow = 0 To FPsheet.RowCount - 1 - iNumBlankRows  'start at spread row 1
                    iXLRow += 1
                    XLCol = 0
                    For ColCnt = 0 To FPsheet.RowHeaderColumnCount - 1
                        XLCol += 1
                        If ID = "reg.data" Then    'data sheet doesn't have rowheader col, so enumerate the rows manually-
                            ' Numbering starts at spread row 1, so each number equals its spread
                            ' row index and row 0 gets none.
                            If iSpdRow > 0 Then
                                .Cells(iXLRow, XLCol).value = iSpdRow.ToString
                                .Cells(iXLRow, XLCol).HorizontalAlignment = Excel.Constants.xlCenter
                            End If
                        Else
                            exrng = FPsheet.RowHeader.Cells(iSpdRow, ColCnt)
                            Spread_CellValue_To_Excel(exrng, iXLRow, XLCol)
                        End If

                    Next ColCnt
                    For ColCnt = 0 To FPsheet.ColumnCount - 1

                        If FPsheet.Columns(ColCnt).Visible Then
                            XLCol += 1
                            exrng = FPsheet.Cells(iSpdRow, ColCnt)
                            Spread_CellValue_To_Excel(exrng, iXLRow, XLCol)
                        End If

                    Next ColCnt


                    If ID = "reg.results" Then
                        ' Section labels are matched case-insensitively on the text Excel shows,
                        ' then blanked in column A so the AutoFit below sizes column A from the
                        ' table alone; they are written back after it.
                        Select Case .Cells(iXLRow, 1).Text.ToLower
                            Case "coefficients estimated by regression:"
                                iStartXLRow = iXLRow
                                .Cells(iStartXLRow, 1).Value = ""
                            Case "summary statistics:"
                                iNextXLRow = iXLRow
                                .Cells(iNextXLRow, 1).Value = ""
                        End Select
                    ElseIf ID = "reg.coeff" Then
                        Select Case .Cells(iXLRow, 1).Text.ToLower
                            Case "data summary"
                                iStartXLRow = iXLRow
                                .Cells(iStartXLRow, 1).Value = ""
                            Case "correlation coefficients between variable pairs"
                                iNextXLRow = iXLRow
                                .Cells(iNextXLRow, 1).Value = ""
                        End Select

                        ' The match includes the leading space, and this label sits in column 2,
                        ' not column 1.
                        If .Cells(iXLRow, 2).Text.ToLower = " number of observations" Then
                            'set header value for old style data summary
                            iObsXLRow = iXLRow
                            .Cells(iObsXLRow, 2).Value = ""
                        End If

                    End If

                    'update progressbar
                    EZQforms.RegressForm.ProgressBar.Value = iSpdRow
                Next

                ' ***
                'adjust columns and column widths in Excel

                Dim xlColRange As String = "A:" & XLColHead_NumberToAlpha(FPsheet.ColumnCount + FPsheet.RowHeaderColumnCount)
                ' The last column letter comes from the column count plus the row header columns,
                ' so 3 columns and one row header column give "D"; 27 columns give "AA".
                .Columns(xlColRange).EntireColumn.AutoFit()
                'adjust column widths for all of the ColHeaders
                For ColCnt = iStartXLCol + iColOffset To FPsheet.ColumnCount   'start at spread col 1
                    ' iColOffset and iStartXLCol stay 0, so XLCol = ColCnt + 1 and columns 1
                    ' through ColumnCount + 1 are each widened by 4. With 3 columns that is A to
                    ' D.
                    XLCol = (ColCnt - iColOffset + 1) - iStartXLCol
                    .Cells(iTitleRows, XLCol).Select()
                    With .Selection
                        .ColumnWidth = (.ColumnWidth + 4)
                    End With
                Next ColCnt

                'bold the Excel Cells ('title')
                'write title
                If ID = "reg.results" Then
                    If iStartXLRow > 0 Then .Cells(iStartXLRow, 1).Value = "Coefficients Estimated by Regression:"
                    If iNextXLRow > 0 Then .Cells(iNextXLRow, 1).Value = "Summary Statistics:"
                ElseIf ID = "reg.coeff" Then
                    If iStartXLRow > 0 Then .Cells(iStartXLRow, 1).Value = "Data Summary"
                    If iNextXLRow > 0 Then .Cells(iNextXLRow, 1).Value = "Correlation Coefficients Between Variable Pairs"
                    If iObsXLRow > 0 Then .Cells(iObsXLRow, 2).Value = " Number of Observations"
                End If
                .Cells(1, 1).Font.Size = 10
                .Cells(1, 1).Font.Bold = True
                .Cells(1, 1).Value = Title
                .Cells(2, 1).Font.Size = 8
                .Cells(2, 1).Value = "EZ-Quant Regression (Ver " & gsAppVer & ")"
                .Cells(3, 1).Value = ""
                .Cells(3, 1).Font.Bold = False
                .Cells(4, 1).Font.Size = 8
                ' A stored AppDateTime is used only for results and residuals. The other outputs
                ' always show the current time.
                If String.IsNullOrEmpty(AppDateTime) Or (ID = "reg.data") Or (ID = "reg.coeff") Or (ID = "reg.projections") Then
                    .Cells(4, 1).Value = "Date/Time:  " & System.DateTime.Now
                Else
                    .Cells(4, 1).Value = "Date/Time:  " & AppDateTime
                End If
                If sEZQFile(0) <> "" Then
                    .Cells(5, 1).Value = "Regression data file:  " & sEZQFile(0)
                    .Cells(6, 1).Value = "File Date/Time:  " & New System.IO.FileInfo(sEZQFile(0)).LastWriteTime
                    .Cells(5, 1).Font.Size = 8
                    .Cells(6, 1).Font.Size = 8
                End If

                ' The data sheet keeps rows 1 and 2 unmerged. Other outputs center the title and
                ' version across the table width.
                If ID <> "reg.data" Then
                    .Range("A1:" & XLColHead_NumberToAlpha(FPsheet.ColumnCount) & "1").Select()
                    With .Selection
                        .HorizontalAlignment = Excel.Constants.xlCenter
                        .MergeCells = True
                    End With

                    .Range("A2:" & XLColHead_NumberToAlpha(FPsheet.ColumnCount) & "2").Select()
                    With .Selection
                        .HorizontalAlignment = Excel.Constants.xlCenter
                        .MergeCells = True
                    End With
                End If

                .Rows.AutoFit()
                If ID <> "reg.data" Then
                    'autofit, unless data sheet
                    'tweak the print-title-row

                    'count number of newline characters in the title
                    Dim iTitleIncr As Integer = 1
                    For rc As Integer = 0 To Len(Title) - 1
                        ' Only Chr(13) is counted, so each CR+LF break made by the Replace above
                        ' counts once.
                        If Asc(Title.Substring(rc, 1)) = 13 Then 'newline char
                            iTitleIncr += 1
                        End If
                    Next rc
                    .Rows(1).EntireRow.AutoFit()
                    ' Row 1 gets one autofit line height per title line, so a title with two
                    ' carriage returns gets 3 times the height.
                    .Rows(1).RowHeight = iTitleIncr * .Rows(1).Height

                    'trim trailing blank line feeds from the title, because they were needed for the spread formatting,
                    'but looks strange on the excel sheet
                    Dim iNewline As Integer = CStr(.Cells(1, 1).Value).IndexOf(ControlChars.Cr) + 1
                    ' iNewline is the 1-based position of the first carriage return in the cell
                    ' value, or 0 when there is none, so the cell is rewritten only for multi-line
                    ' titles.
                    If iNewline <> 0 Then
                        'delete trailing blanks in excel cell
                        Dim s0 As String = .Cells(1, 1).text
                        ' Only the trailing line breaks are removed; the line breaks between
                        ' title lines are kept.
                        s0 = s0.TrimEnd(ControlChars.Cr, ControlChars.Lf)
                        .Cells(1, 1).Value = s0
                    End If 'vbnewline
                End If
                .ScreenUpdating = True
                .Cells(1, 1).Select()
                ' When Excel is hidden, its window is minimized.
                If Not .Visible Then .WindowState = Excel.XlWindowState.xlMinimized
            End With   'myexcel
            AddWorkBookToList(MyExcel.ActiveWorkbook, ExcelFilesAdded)

        Catch ex As Exception
            If MyExcel IsNot Nothing Then MyExcel.ScreenUpdating = True
            Display_Error(Err.Description, Err.Number, "Prt_SpreadToXL")
        Finally
            ' This runs on every exit, including the early Exit Sub after GetTargetWorksheet.
            EZQforms.RegressForm.pnlProgressbar.Visible = False
        End Try


    End Sub 'Prt_SpreadToXL

    ''' <summary>
    ''' Writes one spread cell to the active Excel sheet, carrying over number format, wrapping and
    ''' horizontal alignment. It works through Selection, so the written cell ends up selected.
    ''' </summary>
    Friend Sub Spread_CellValue_To_Excel(ByRef spdCell As FarPoint.Win.Spread.Cell, ByVal XLRow As Integer, ByVal XLCol As Integer)
        '------------------------------------------------------
        'purpose: copy spread cell data to excel
        '
        '-----------------------------------------------------
        'incoming:
        ' spdCell = cell to copy
        ' XLRow = Row on exil sheet
        ' XLCol = Col on xl sheet

        Dim xBook As Excel.Application = MyExcel


        Dim sFormat As System.Text.StringBuilder
        Dim s As String
        s = spdCell.Text
        Dim txtCellType As FarPoint.Win.Spread.CellType.TextCellType = TryCast(spdCell.CellType, FarPoint.Win.Spread.CellType.TextCellType)
        If txtCellType Is Nothing Then
            ' Non-text cells whose displayed text parses as a Decimal are written as the
            ' underlying Value, with a number format copied from the displayed text. Text cell
            ' types and unparsable text go in as plain strings.
            If Decimal.TryParse(s, Nothing) Then
                'determine if the cell has a decimal
                If s.IndexOf(",") >= 0 Then
                    sFormat = New System.Text.StringBuilder("#,##0")
                Else
                    sFormat = New System.Text.StringBuilder("###0")
                End If
                ' For example, "1,234.50" with idec of 2 gives the format "#,##0.00".
                If s.IndexOf(".") >= 0 Then
                    'get decimal places
                    Dim idec As Integer = iDigits_RightOfDec(s)
                    If idec > 0 Then
                        sFormat = sFormat.Append("." & New String("0"c, idec))
                    End If

                End If
                'have to set the value, then numberformat, BUT if we set the range value to a cell that already
                'has a numberformat (from previous), then the addition of the decimal digits doesn't work
                xBook.Cells(XLRow, XLCol).value = spdCell.Value
                xBook.Cells(XLRow, XLCol).Select()
                CType(xBook.Selection, Excel.Range).NumberFormat = sFormat.ToString
            Else
                xBook.Cells(XLRow, XLCol).Value = s
            End If    'end decimalparse
        Else
            xBook.Cells(XLRow, XLCol).Value = s
        End If    'end celltype
        xBook.Cells(XLRow, XLCol).Select()
        With xBook.Selection
            If txtCellType IsNot Nothing Then
                .WrapText = CType(txtCellType, FarPoint.Win.Spread.CellType.EditBaseCellType).WordWrap Or txtCellType.Multiline
            End If
            ' Only left, right and center are mapped. Any other spread alignment leaves the Excel
            ' cell's alignment as it is.
            Select Case spdCell.HorizontalAlignment
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    .HorizontalAlignment = Excel.Constants.xlLeft
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Right
                    .HorizontalAlignment = Excel.Constants.xlRight
                Case FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .HorizontalAlignment = Excel.Constants.xlCenter
            End Select
        End With 'xbook
        xBook = Nothing
    End Sub 'cellvalue_to_excel
End Module
