' Sends the visible results grid of the active sampling form to a printer or preview, copies a
' grid into an Excel worksheet under a heading block, or writes the Sample Plan form's entries
' into a new Word document. Call_Prt_Spread and Call_Prt_SpreadToXL pick the form and sheet,
' either from which form is open or from substrings of the current action ID, and hand off to
' Prt_Spread or Prt_SpreadToXL; the Excel path writes every cell through
' Spread_CellValue_To_Excel. The Word path runs Prt_SplanToWord, which sets up the page and then
' calls one writer per plan section in a fixed order. All the writers type at the shared Word
' selection, so each picks up where the previous one stopped. State is shared through module-level
' objects such as MyExcel, MyWord, Samp_Inf and sEZQFile, and the Excel export leans on Excel's
' current selection, so its select-then-format steps must stay in order.
Imports System.Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.ComplexBorder
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word

Module Print
    ''' <summary>
    ''' Only the first open form in the order evaluation, selection, sample sizer, attributes is
    ''' examined. Within that form the first visible grid wins, and if no grid is visible nothing is
    ''' printed. bPreview passes straight through to Prt_Spread.
    ''' </summary>
    Friend Sub Call_Prt_Spread(Optional ByRef bPreview As Boolean = True)
        Try
            Dim ID As String = CurrentAction_ID()
            If EZQforms.Evaluation_Amounts IsNot Nothing Then
                With EZQforms.Evaluation_Amounts
                    If .spdStrataDefinitions.Visible Then
                        Prt_Spread(.spdStrataDefinitions, .spdStrataDefinitions_Sheet1, ID, "Strata Profile of the Universe", bPreview)
                    ElseIf .spdReviewItemsDetail.Visible Then
                        Prt_Spread(.spdReviewItemsDetail, .spdReviewItemsDetail_Sheet1, ID, "Items Selected for Review", bPreview)
                    ElseIf .spdShow.Visible Then
                        ' The title comes from the label over the shared grid, so whatever caption
                        ' the form last set is what prints.
                        Prt_Spread(.spdShow, .spdShow_Sheet1, ID, .lbl_spdShow.Text, bPreview)
                    End If
                End With
            ElseIf EZQforms.Selection_Amounts IsNot Nothing Then
                With EZQforms.Selection_Amounts
                    If .spdExcelFileFields.Visible Then
                        Prt_Spread(.spdExcelFileFields, .spdExcelFileFields_Sheet1, ID, "Selection", bPreview)
                    ElseIf .spdShow.Visible Then
                        Prt_Spread(.spdShow, .spdShow_Sheet1, ID, .lbl_spdShow.Text, bPreview)
                    End If
                End With
            ElseIf EZQforms.SampleSizer_Amounts IsNot Nothing Then
                With EZQforms.SampleSizer_Amounts
                    If .spdShow.Visible Then
                        Prt_Spread(.spdShow, .spdShow_Sheet1, ID, .lbl_spdShow.Text, bPreview)
                    End If
                End With
            ElseIf EZQforms.Sampling_Attributes IsNot Nothing Then
                With EZQforms.Sampling_Attributes
                    If .spdShow.Visible Then
                        Prt_Spread(.spdShow, .spdShow_Sheet1, ID, .lbl_spdShow.Text, bPreview)
                    End If
                End With
            End If

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Call_Prt_Spread")
        End Try
    End Sub

    ''' <summary>
    ''' Prints one sheet of a Spread control by building a PrintInfo, attaching it to the sheet and
    ''' calling PrintSheet. The print dialog is always shown, and when bPreview is True a maximized
    ''' preview window comes first.
    ''' </summary>
    Friend Sub Prt_Spread(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, ByRef FPsheet As SheetView, ByVal ID As String,
                          ByVal Title As String, Optional ByVal bPreview As Boolean = True)
        Try
            Dim Footer As String = String.Empty
            Dim info As New FarPoint.Win.Spread.PrintInfo
            Dim Margin As New PrintMargin(25, 25, 5, 5, 25, 100)
            Dim iBottomMargin As Integer = 0            'iBottomMargin = allow excess rows if totals there.
            ' For imp.residuals the last sheet row is dropped from the printed range: a 20-row
            ' sheet then prints rows 0 to 18 instead of 0 to 19.
            If ID = "imp.residuals" Then : iBottomMargin = 1 : End If


            With info 'setup with print info
                .UseSmartPrint = True
                .BestFitCols = False            '5/2/18
                .BestFitRows = False
                ' CellRange makes the print follow the ColStart, RowStart, ColEnd and RowEnd
                ' values set below. These cover every column and, apart from the imp.residuals
                ' case, every row.
                .PrintType = PrintType.CellRange ' choose from .PrintType 
                .ShowColor = False
                .Margin = Margin
                .ColStart = 0
                .RowStart = 0
                .ColEnd = FPsheet.ColumnCount - 1
                .RowEnd = FPsheet.RowCount - 1 - iBottomMargin
                .ShowColumnHeader = PrintHeader.Show
                .ShowRowHeader = PrintHeader.Show
                .ZoomFactor = 1.0F
                .Centering = Centering.Horizontal
                ' Header and footer use Spread's inline print codes. /c, /L and /R place text
                ' centre, left and right, /fz sets a point size, /fb1 turns bold on, /n starts a
                ' new line, and /p and /pc become the page number and page count.
                .Header = "/c/fb1/fz""16""EZ-Quant /n /c/fz""12""" & Title
                ' An empty first file name is filled from the import file path before the footer
                ' is built. This writes into the shared sEZQFile array, so later code that reads
                ' it sees the path too.
                If sEZQFile(0) = String.Empty Then sEZQFile(0) = ImportFile.Path
                .Footer = "/L/fz""8""File:  " & sEZQFile(0) & "/n /n/L/fz""10""EZ-Quant (Ver. " & My.Application.Info.Version.Major & "." &
                          My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & ")" &
                          "/C  Page /p of /pc   /R" & Date.Now.ToString
                .Preview = bPreview
                .ShowPrintDialog = True
            End With
            ' PrintInfo is assigned before PrintSheet so the print picks up these settings; it
            ' replaces whatever settings the sheet had before.
            FPsheet.PrintInfo = info

            ' The preview dialog must be registered with the control before PrintSheet, because
            ' PrintSheet is what opens the preview when PrintInfo.Preview is True.
            If bPreview Then
                Dim dlgPreview As New PrintPreviewDialog
                dlgPreview.WindowState = FormWindowState.Maximized
                FPSpd.SetPrintPreview(dlgPreview)
            End If

            FPSpd.PrintSheet(FPsheet)

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Prt_Spread")
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the form and sheet to export from substrings of the action ID. The tests run in
    ''' order, so an ID such as var.sel.sizer contains .sizer and goes to the sample sizer form, not
    ''' the selection form. An ID containing neither var. nor att. exports nothing.
    ''' </summary>
    Friend Sub Call_Prt_SpreadToXL()
        Try
            Dim ID As String = CurrentAction_ID()
            If ID.IndexOf("var.") > -1 Then 'if amt then every panel except attr
                If ID.IndexOf(".sizer") > -1 Then
                    With EZQforms.SampleSizer_Amounts
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .lbl_spdShow.Text)
                    End With
                ElseIf ID.IndexOf(".sel.") > -1 Then
                    With EZQforms.Selection_Amounts
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .lbl_spdShow.Text)
                    End With
                ElseIf ID.IndexOf(".eval.") > -1 Then
                    With EZQforms.Evaluation_Amounts
                        ' strata is tested before detail, so an ID holding both would export the
                        ' strata sheet.
                        If ID.IndexOf("strata") > -1 Then
                            Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdStrataDefinitions_Sheet1, ID, "Sample Evaluation:  Strata Profile")
                        ElseIf ID.IndexOf("detail") > -1 Then
                            Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdReviewItemsDetail_Sheet1, ID, "Sample Evaluation:  Review Detail")
                        Else
                            Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .lbl_spdShow.Text)
                        End If
                    End With
                ElseIf ID.IndexOf(".rand.") > -1 Then
                    With EZQforms.Sampling_Attributes
                        ' This title is the form's own caption with a second line added, but
                        ' Prt_SpreadToXL replaces it with its own random-number title for any ID
                        ' containing .rand.
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .Text & vbCrLf & "for Variables Sample Selection")
                    End With
                End If
            ElseIf ID.IndexOf("att.") > -1 Then 'Attr sizer, eval, rand
                With EZQforms.Sampling_Attributes
                    If ID.IndexOf(".sizer") > -1 Then
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .lbl_spdShow.Text)
                    ElseIf ID.IndexOf(".rand.") > -1 Then
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .Text & vbCrLf & "for Attribute Sample Selection")
                    Else 'eval
                        Prt_SpreadToXL(.pnlProgressbar, .ProgressBar, .spdShow_Sheet1, ID, .lbl_spdShow.Text)
                    End If
                End With
            End If

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Call_Prt_SpreadToXL")
        End Try
    End Sub
    '----------------------------------------------------------------------

    Friend Sub Prt_SpreadToXL(ByRef Panel_Progress As Panel, ByRef Bar_Progress As ProgressBar, ByRef FPsheet As SheetView, ByRef ID As String,
                              ByVal Title As String)
        ' Copies one Spread sheet into a chosen Excel worksheet. Column headings and visible rows
        ' go below a heading block whose height depends on the action ID, and each cell is written
        ' by Spread_CellValue_To_Excel. A title, a version line and ID-specific details then go
        ' into the top rows. XLrow first counts header rows and then Spread data rows; XLcol ends
        ' as the last Excel column filled, which sets how wide the merged title rows are.
        Dim XLrow As Integer = 0, XLColPrev As Integer, XLcol As Integer
        Dim XLcolsAdded As Integer = 0, XLptsPerCol As Integer
        Dim sXLCol As String = String.Empty
        Try
            ' Excel must be reachable before anything else is done; this early exit still passes
            ' through the Finally block.
            If Not bExcelObjOK(False) Then
                Display_Dialog("Unable to write to Excel", " ", "/O")
                Exit Sub
            End If
            EZQforms.Main.Cursor = Cursors.WaitCursor
            Dim sHead As String = String.Empty
            ' sHead becomes the title for the var.sel.strata, var.sel.sample and var.eval exports
            ' below. The flags are tested in order, so bPusOnly wins over bMixed, and when no flag
            ' is set the title is empty.
            If CurrentAction_ID() = "var.eval.detail" OrElse CurrentAction_ID() = "var.sel.sample" Then
                sHead = "Sample Results"
            Else
                With Samp_Inf
                    If .bPusOnly Then : sHead = "Physical Unit Sampling"
                    ElseIf .bMixed Then : sHead = "Physical Unit and Dollar Unit Sampling"
                    ElseIf .bDUSsngl Or .bDUSmult Then : sHead = "Dollar Unit Sampling"
                    Else : sHead = String.Empty : End If
                End With
            End If
            MyExcel.ScreenUpdating = False

            ' iRowHeading is the last row of the heading block, and column headings start on the
            ' row after it. Later tests override earlier ones. For .rand it is the column count
            ' plus 7 (3 columns give 10). Sizer and eval output IDs use 5, universe profile and
            ' selection sizer use 7. Selection strata or sample use 11, or 12 when the single
            ' dollar-unit flag puts a sampling interval on row 11.
            Dim iRowHeading As Integer = 9
            If ID.IndexOf(".rand") > -1 Then iRowHeading = FPsheet.Columns.Count + 7
            If ID.IndexOf("att.sizer.output") > -1 OrElse ID.IndexOf("att.eval.output") > -1 OrElse
                        ID.IndexOf("var.sizer.output") > -1 Then iRowHeading = 5
            If ID.IndexOf("var.sel.univ.profile") > -1 OrElse ID.IndexOf("var.sel.sizer") > -1 Then iRowHeading = 7
            If ID.IndexOf("var.sel.strata") > -1 OrElse ID.IndexOf("var.sel.sample") > -1 Then
                iRowHeading = 11 : If Samp_Inf.bDUSsngl Then iRowHeading += 1
            End If
            ' Evaluation leaves one line per sample file. One file uses rows 6 and 7 and gives 8;
            ' three files use rows 6 to 8 and give 7 + 3 - 1 = 9.
            If ID.IndexOf("var.eval") > -1 Then
                iRowHeading = 7 + sEZQFile.Length
                If sEZQFile.Length > 1 Then iRowHeading -= 1
            End If

            MyExcel.ScreenUpdating = False
            Panel_Progress.Visible = True
            Bar_Progress.Minimum = 0
            ' The bar's range is the Spread row count. It is advanced by Spread row index, so
            ' hidden rows still move it forward.
            Bar_Progress.Maximum = FPsheet.RowCount
            Bar_Progress.Value = 1
            Title = Replace(Title, vbCrLf, Environment.NewLine)

            'Set up the worksheet with universal and diagnostic info for EZQ_Var_Sampler
            Dim MyWB As Excel.Workbook = Nothing
            Dim ws As Excel.Worksheet = Nothing
            ' GetTargetWorksheet fills ws and MyWB by reference. sWBPrintToXL is passed in and
            ' then overwritten with the chosen sheet's name on the next line.
            If Not GetTargetWorksheet(ws, MyWB, sWBPrintToXL, "(new worksheet)") Then Exit Sub  'error msg produced by GetTargetWS.
            sWBPrintToXL = ws.Name() 'so xl process keeps same WS for all WB print calls of this print sess.

            With ws
                ' Activating ws makes it the sheet that MyExcel.Cells and MyExcel.Selection refer
                ' to, which the select-then-format steps here and in Spread_CellValue_To_Excel
                ' rely on.
                .Activate()
                Dim row As Integer = iRowHeading
                'Column Headings - first, Spread column headings (fpSpread multiple-col headings)
                For XLrow = 0 To FPsheet.ColumnHeaderRowCount - 1
                    row += 1        'start first heading row below EZQ heading in row 1 in XL
                    XLcol = 0       'start each heading row in first col
                    For i = 0 To FPsheet.SheetCorner.Columns.Count - 1
                        XLcol += 1  '   needed to prevent Excel error each time new row is diff.
                        Spread_CellValue_To_Excel(FPsheet.SheetCorner.Cells(XLrow, i), row, XLcol)
                    Next i
                    For i = 0 To FPsheet.ColumnCount - 1
                        If FPsheet.Columns(i).Visible = True Then
                            XLcol += 1
                            Spread_CellValue_To_Excel(FPsheet.ColumnHeader.Cells(XLrow, i), row, XLcol)
                        End If
                    Next i
                Next XLrow


                ' next, data and regular row headings (Spread regular cells and row headings)
                For XLrow = 0 To FPsheet.RowCount - 1 : If FPsheet.Rows(XLrow).Visible = True Then
                        row += 1
                        XLcol = 0
                        For i = 0 To FPsheet.RowHeaderColumnCount - 1
                            XLcol += 1 'XLrow is row ind of Spread; row is the Excel output row
                            ' In the evaluation detail listing the row header is replaced by the
                            ' 1-based Spread row number, so Spread row 0 shows 1. Because hidden
                            ' rows are skipped, the numbers keep their Spread positions rather
                            ' than being renumbered.
                            If ID.IndexOf("var.eval.detail") > -1 Then
                                .Cells(row, XLcol).value = (XLrow + 1).ToString : .Cells(row, XLcol).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                            Else
                                Spread_CellValue_To_Excel(FPsheet.RowHeader.Cells(XLrow, i), row, XLcol)
                            End If
                        Next i
                        For i = 0 To FPsheet.ColumnCount - 1 : If FPsheet.Columns(i).Visible = True Then
                                XLcol += 1
                                Spread_CellValue_To_Excel(FPsheet.Cells(XLrow, i), row, XLcol)
                            End If : Next i
                        Bar_Progress.Value = XLrow
                    End If : Next XLrow

                ' Example: 5 columns gives "E", so A:E is autofitted; 27 columns give "AA".
                .Columns("A:" & XLColHead_NumberToAlpha(FPsheet.ColumnCount)).EntireColumn.AutoFit()

                ' Each column up to the last one written is widened by 4 units after the autofit,
                ' and the widened widths are summed. With autofitted widths 10, 12 and 8 the
                ' columns become 14, 16 and 12 and XLptsPerCol is 42. The sum is in Excel
                ' column-width units, the same unit used to size the scratch column.
                For i = 1 To XLcol
                    .Cells(iRowHeading, i).Select
                    MyExcel.Selection.ColumnWidth += 4
                    XLptsPerCol += MyExcel.Selection.ColumnWidth
                Next i
                ' The column just right of the data serves as a scratch cell for measuring how
                ' tall the wrapped titles need to be, and it is deleted at the end.
                .Cells(iRowHeading, XLcol + 1).Select
                sXLCol = XLColHead_NumberToAlpha(XLcol + 1)


                '######Print Headings and column widths after setting column widths.#######
                .Cells(2, 1).Font.Size = 8 : .Cells(2, 1).Value = "EZ-Quant Sampling (Ver " & gsAppVer & ")"  'Heading for every XL export.
                'Now do ID-specific headings.

                Dim sCrit As String, bUnifRandom As Boolean : Dim iRanSets As Integer
                If ID.IndexOf(".rand") > -1 Then
                    ' RanSetParms' upper bound is the set count minus one, so an upper bound of 0
                    ' means a single uniform range.
                    iRanSets = RanSetParms.GetUpperBound(0) : bUnifRandom = iRanSets = 0
                    If bUnifRandom Then
                        Title = "Random Numbers" & Environment.NewLine & "for Sample Selection"
                    Else
                        Title = "Random Number Sets" & Environment.NewLine & "for Sample Selection"
                    End If
                    ' Random-number and selection exports stamp AppDateTime, while the other
                    ' branches stamp the current time with Now.
                    sCrit = String.Empty : .Cells(4, 1) = "Date/Time:  " & AppDateTime
                    .Cells(4, 1).Font.Size = 8
                    .Cells(6, 1).Value = "Number of Sample Items:  " & RandomNums.GetLength(0) 'number of numbers
                    .Cells(7, 1).Value = "Random Start:  " & Samp_Inf.RandomStart 'start no.
                    For i = 0 To iRanSets 'for each of the possible set headings
                        If bUnifRandom Then : sCrit = "Range:  From "
                        Else : sCrit = "Range " & (i + 1).ToString & ":  From " : End If
                        ' Ranges are inclusive: LowEnd 1 with Range 500 prints 1 to 500. Set i
                        ' goes to row 8 + i.
                        .Cells(i + 8, 1).Value = sCrit & RanSetParms(i).LowEnd.ToString & " to " & (RanSetParms(i).LowEnd + RanSetParms(i).Range - 1).ToString
                    Next i
                ElseIf ID.IndexOf("var.sel.univ.profile") > -1 OrElse ID.IndexOf("var.sel.sizer") > -1 Then
                    If ID.IndexOf("var.sel.univ.profile") > -1 Then : Title = "Universe Profile"
                    Else : Title = "Sample Size Estimation" : End If
                    .Cells(4, 1) = "Date/Time:  " & Now
                    .Cells(4, 1).Font.Size = 8
                    .Cells(5, 1).Value = "Sampling from file:  " & ImportFile.Path
                    .Cells(5, 1).Font.Size = 8
                    ' FileDateTime reads the file's last-modified time from disk, so the import
                    ' file must still exist or the export ends in the Catch block.
                    .Cells(6, 1).Value = "File Date/Time:  " & FileDateTime(ImportFile.Path)
                    .Cells(6, 1).Font.Size = 8
                ElseIf ID.IndexOf("att.sizer.output") > -1 OrElse ID.IndexOf("att.eval.output") > -1 OrElse
                        ID.IndexOf("var.sizer.output") > -1 Then 'var.sizer.results same as att.out
                    ' Row autofit here applies only to attribute sizer output.
                    If ID.IndexOf("att.sizer.output") > -1 Then .Rows.AutoFit()    'Set all rows to proper heights.
                    .Cells(4, 1) = "Date/Time:  " & Now
                    .Cells(4, 1).Font.Size = 8
                ElseIf ID.IndexOf("var.sel.strata") > -1 OrElse ID.IndexOf("var.sel.sample") > -1 Then 'It's a var.print.strata
                    ' Title is replaced by sHead, which is Sample Results for var.sel.sample and
                    ' depends on the sampling-type flags for strata. Row 3 carries the subtitle.
                    Title = sHead
                    If ID.IndexOf("var.sel.strata") > -1 Then
                        .Cells(3, 1).Value = "Sample Selection:  Strata Profile"
                    Else
                        .Cells(3, 1).Value = "Sample Selection:  Review Item Listing"
                    End If
                    .Cells(5, 1) = "Date/Time of Sampling:  " & AppDateTime : .Cells(5, 1).Font.Size = 8
                    .Cells(6, 1).Value = "Sampling from file:  " & ImportFile.Path
                    .Cells(6, 1).Font.Size = 8
                    .Cells(7, 1).Value = "File Date/Time:  " & FileDateTime(ImportFile.Path)
                    .Cells(7, 1).Font.Size = 8
                    ' The review-item count is read from the last element of Strata.
                    .Cells(9, 1).Value = "Number of Review Items:  " & Strata(Strata.GetUpperBound(0)).ReviewItems.ToString
                    .Cells(10, 1).Value = "Random Start:  " & Samp_Inf.RandomStart.ToString
                    If Samp_Inf.bDUSsngl Then
                        ' Printed with thousands separators and two decimals, so 12345.6 appears
                        ' as 12,345.60.
                        .Cells(11, 1).Value = "Sampling Interval:  " & Samp_Inf.SamplingThresholdAmt.ToString("#,##0.00")
                    End If
                ElseIf ID.IndexOf("var.eval") > -1 Then  'Covers all var.eval XL printing exports.
                    Title = sHead
                    If ID.IndexOf("strata") > -1 Then
                        .Cells(3, 1).Value = "Sample Evaluation:  Strata Profile"
                    ElseIf ID.IndexOf("detail") > -1 Then
                        .Cells(3, 1).Value = "Sample Evaluation:  Review Item Listing"
                    ElseIf ID.IndexOf("summary") > -1 Then
                        .Cells(3, 1).Value = "Sample Evaluation:  Summary of Sample Results"
                    Else
                        ' Title already holds sHead at this point, so this fallback subtitle reads
                        ' Sample Evaluation followed by that sampling-type heading.
                        .Cells(3, 1).Value = "Sample Evaluation:  " & Title
                    End If
                    .Cells(5, 1) = "Date/Time:  " & Now : .Cells(5, 1).Font.Size = 8
                    ' With several sample files, each gets its own line from row 6 with its
                    ' modification time. One file uses rows 6 and 7, matching the space reserved
                    ' in iRowHeading.
                    If sEZQFile.Length > 1 Then
                        Dim iFileRow As Integer = 5
                        For FileN As Integer = 0 To sEZQFile.Length - 1
                            iFileRow += 1
                            .Cells(iFileRow, 1).Value = "Sample file " & (FileN + 1).ToString & ":  " & sEZQFile(FileN) & "   (" & FileDateTime(sEZQFile(FileN)) & ")"
                            .Cells(iFileRow, 1).Font.Size = 8
                        Next FileN
                    Else
                        .Cells(6, 1).Value = "Sample file:  " & sEZQFile(0)
                        .Cells(6, 1).Font.Size = 8
                        .Cells(7, 1).Value = "File Date/Time:  " & FileDateTime(sEZQFile(0))
                        .Cells(7, 1).Font.Size = 8
                    End If
                End If
                Dim sHeading As String = Title

                'Write row 1 heading and column widths, remove columns after heading, autofit row hts.
                'Write row 2 with XL heading, set its column widths.
                .Cells(1, 1).Value = " " : .Range(sXLCol & "1").Select()
                With MyExcel.Selection : .ColumnWidth = XLptsPerCol : .WrapText = True : .Value = sHeading : End With
                ' Copying Height into RowHeight keeps the measured height as a fixed row height.
                .Rows(1).AutoFit() : .Rows(1).RowHeight = .Rows(1).Height
                ' The merge spans column A to the last written column. Cells(1, 1) of the
                ' selection is A1, where the title is written again in bold at size 12.
                .Range("A1:" & XLColHead_NumberToAlpha(XLcol) & "1").Select()
                With MyExcel.Selection
                    .MergeCells = True : .WrapText = True : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .Cells(1, 1).Font.Size = 12 : .Cells(1, 1).Font.Bold = True : .Cells(1, 1).Value = sHeading
                End With
                ' Row 2, the version line, is merged and centred across the same width without
                ' height measuring.
                MyExcel.Range("A2:" & XLColHead_NumberToAlpha(XLcol) & "2").Select()
                With MyExcel.Selection : .MergeCells = True : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter : End With

                ' The same measure-then-merge steps repeat for the row 3 subtitle, read from
                ' whatever an ID branch wrote there. When no branch wrote row 3, the text is
                ' empty.
                sHeading = .Cells(3, 1).Text : .Cells(3, 1).Value = " "
                .Range(sXLCol & "3").Select()
                With MyExcel.Selection : .ColumnWidth = XLptsPerCol : .WrapText = True : .Value = sHeading : End With
                .Rows(3).AutoFit() : .Rows(3).RowHeight = .Rows(3).Height
                .Range("A3:" & XLColHead_NumberToAlpha(XLcol) & "3").Select()
                With MyExcel.Selection
                    .MergeCells = True : .WrapText = True : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .Cells(1, 1).Font.Size = 10 : .Cells(1, 1).Font.Bold = True : .Cells(1, 1).Value = sHeading
                End With
                ' The scratch column lies right of the last written column, so deleting it moves
                ' no data.
                .Columns(sXLCol).Delete()                       'Eliminate extra printed col now empty.
                ' Only the first column-heading row, just below the heading block, is autofitted
                ' here.
                .Rows(iRowHeading + 1).autofit()                'Set all rows to proper heights.
            End With

            MyExcel.ScreenUpdating = True

            'Always return to beginning
            MyWB.ActiveSheet.Cells(1, 1).Select()
            ' A hidden Excel instance stays hidden; only its window state is set to minimized.
            If Not MyExcel.Visible Then MyExcel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
            AddWorkBookToList(MyExcel.ActiveWorkbook, ExcelFilesAdded)

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Prt_SpreadToXL")
        Finally
            ' Runs on every path, including the early Exit Sub statements and errors, so the
            ' progress panel is always hidden and the wait cursor always cleared.
            Panel_Progress.Visible = False : EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes one Spread cell into the active sheet of MyExcel at the given 1-based row and column,
    ''' then copies over its alignment, wrapping and underline marks. Numeric-looking text from
    ''' non-text cell types goes over as the cell's Value, with a number format rebuilt from the
    ''' displayed text. Everything else goes over as displayed text.
    ''' </summary>
    Friend Sub Spread_CellValue_To_Excel(ByRef spdCell As Cell, XLRow As Integer, XLCol As Integer)
        Try
            With MyExcel
                Dim sNumForm As StringBuilder
                Dim sText As String = spdCell.Text
                ' TryCast gives Nothing for any cell type other than TextCellType, so the number
                ' handling applies only to non-text cell types.
                Dim cellTextEdit = TryCast(spdCell.CellType, FarPoint.Win.Spread.CellType.TextCellType) ' Textcell as text editor, not text value.
                Dim dCell As Decimal
                If cellTextEdit Is Nothing Then 'Just printing text (not editing text)
                    ' Decimal.TryParse with default number styles accepts thousands separators, a
                    ' decimal point and a leading or trailing sign. It rejects currency symbols
                    ' and parentheses, so text like (1,234) stays text.
                    If Decimal.TryParse(sText, dCell) Then ' the cell value is numeric
                        'Determine the numeric format (with ',0 or .0 digit)
                        If sText.IndexOf(","c) >= 0 Then
                            sNumForm = New StringBuilder("#,##0")
                        Else
                            sNumForm = New StringBuilder("###0")
                        End If
                        If sText.IndexOf("."c) >= 0 Then
                            ' ##0.00 format:  Same as .00 but prefies 0 if no integer part.
                            Dim iDigits As Integer = iDigits_RightOfDec(sText)
                            If iDigits > 0 Then
                                sNumForm.Append("." & New String("0"c, iDigits))
                            End If
                        End If
                        ' The underlying Value, not the text, goes into Excel so the cell stays
                        ' numeric; the format set next restores the displayed look.
                        .Cells(XLRow, XLCol).value = spdCell.Value
                        .Cells(XLRow, XLCol).Select()
                        Dim rgeXL As Microsoft.Office.Interop.Excel.Range = .Selection
                        rgeXL.NumberFormat = sNumForm.ToString
                    Else
                        .Cells(XLRow, XLCol).Value = sText
                    End If
                Else
                    .Cells(XLRow, XLCol).Value = sText
                End If
                .Cells(XLRow, XLCol).Select()
                With .Selection
                    ' Wrapping is copied only for text cell types, and it is on when either
                    ' WordWrap or Multiline is set.
                    If cellTextEdit IsNot Nothing Then .WrapText = cellTextEdit.WordWrap Or cellTextEdit.Multiline
                    ' Spread alignments map to Excel constants, with General mapped to xlBoth. Any
                    ' other alignment leaves Excel's setting unchanged.
                    Select Case spdCell.HorizontalAlignment
                        Case CellHorizontalAlignment.Left : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                        Case CellHorizontalAlignment.Right : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                        Case CellHorizontalAlignment.Center : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                        Case CellHorizontalAlignment.General : .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    End Select
                    ' The cell Note acts as a marker: singleunderline draws a continuous bottom
                    ' border and doubleunderline a double one. Any other note is ignored.
                    If spdCell.Note = "singleunderline" Then
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    ElseIf spdCell.Note = "doubleunderline" Then
                        .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDouble
                    End If
                End With
            End With
        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Spread_CellValue_To_Excel")
        End Try
    End Sub
    '------------------------------------------------------------------
    Public Function iPointsFromInches(inches As Single) As Integer
        ' Converts at 72 points per inch and rounds halves up for positive input. 0.7 inch is 50.4
        ' points and becomes 50; 1.125 inches is exactly 81.
        Return CInt(Int((inches * 72) + 0.5)) 'converts inches to word printer pts (1/2 in = 36 pts)
    End Function

    Private Function sOutWord(ByVal sTxt As String) As String
        ' Returns the trimmed text, or not specified when only blanks remain. Callers pass an
        ' empty string to print that phrase when no option is selected.
        sOutWord = Trim(sTxt)
        If sOutWord = String.Empty Then sOutWord = "not specified"
    End Function

    ''' <summary>
    ''' Builds the Sampling Plan Word document. It checks or starts Word, adds a document and sets
    ''' an 8.5 by 11 inch portrait page. It then writes either a header and footer or an in-body
    ''' heading, depending on bWordHdrFtr, and calls one writer per section. Every writer types at
    ''' MyWord.Selection, so the call order is the order in the document. Each writer catches its
    ''' own errors, so a failing section is reported and the rest still print.
    ''' </summary>
    Public Sub Prt_SplanToWord() 'uses several other modules to print each Tab page & selected other output.
        Try
            With EZQforms.SamplePlan
                .pnlProgressbar.Visible = True
                .ProgressBar.Maximum = 100 : .ProgressBar.Minimum = 0 : .ProgressBar.Value = 5
            End With

            Dim bNewWord As Boolean = False
            If bWordObjOK(bNewWord) Then                                    'Make sure the Word components exist
                ' When bWordObjOK reports a new Word instance, the list of added documents is
                ' reset to one element.
                If bNewWord Then ReDim WordFilesAdded(0)
            Else
                Display_Dialog("Unable to write to Word", " ", "/O")
                Exit Sub
            End If
            EZQforms.SamplePlan.ProgressBar.Value = 15

            'Setup Word print environment
            Dim iTab(2) As Integer 'for .ParagraphFormat.leftIndent = wordformat(0), iTab(1) - iTab(2)
            ' Indents are in points: iTab(0) is 0, iTab(1) is 18 (0.25 inch) and iTab(2) is 36
            ' (0.5 inch). PrintHdg puts headings at iTab(0) and body text at iTab(1).
            iTab(0) = iPointsFromInches(0.0F) 'tab0 behaves like a margin, since tab() refers to word's tabstops. Positive #.
            'tab1 indents the hdg & sets clearheadings when  .typeparagraphs
            iTab(1) = iTab(0) + iPointsFromInches(0.25F)
            iTab(2) = iTab(1) + iPointsFromInches(0.25F)
            'procedure:  set margins, indents and tabstops.  Then select font, bold, size and type your
            '   first hdg and your first paragraph; also the types and selections.
            ' Note typetxt when text === vbtab (horiz tab) spaces to next tabstop, not to a certain loc. 
            '   set .paraindents so that you can insert Hdg (can be blank) and selectstyle(can be blank),
            '   and insert hdg and text as necessary until stopped.
            With MyWord
                ' Word stays minimized while the document is built and is made visible, still
                ' minimized, at the end.
                .WindowState = Microsoft.Office.Interop.Word.WdWindowState.wdWindowStateMinimize

                .Documents.Add() 'Add a new Word document
                Dim iter As Single = 1.0F : Pause(iter)
                EZQforms.SamplePlan.ProgressBar.Value = 20

                'display in print view; if the window is not split, set the view type of the active pane,
                'otherwise set it for the active window.
                If .ActiveWindow.View.SplitSpecial = Microsoft.Office.Interop.Word.WdSpecialPane.wdPaneNone Then
                    .ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
                Else
                    .ActiveWindow.View.Type = Word.WdViewType.wdPrintView
                End If

                'set the page format for all sections in the active document
                With .ActiveDocument.PageSetup
                    .LineNumbering.Active = False
                    .Orientation = Word.WdOrientation.wdOrientPortrait
                    ' With a header and footer the top margin grows to 81 points (1.125 inches)
                    ' instead of 54 (0.75 inch).
                    If bWordHdrFtr Then
                        .TopMargin = iPointsFromInches(1.125)
                    Else
                        .TopMargin = iPointsFromInches(0.75)
                    End If
                    .BottomMargin = iPointsFromInches(1.0)
                    .LeftMargin = iPointsFromInches(1.0)
                    .RightMargin = iPointsFromInches(1.0)
                    .Gutter = iPointsFromInches(0.0)
                    .HeaderDistance = iPointsFromInches(0.7)
                    .FooterDistance = iPointsFromInches(0.625)
                    ' 612 by 792 points is 8.5 by 11 inches. With 1-inch side margins the text
                    ' width is 468 points, which is where the header and footer rules and the
                    ' heading tab stops line up.
                    .PageWidth = iPointsFromInches(8.5)
                    .PageHeight = iPointsFromInches(11.0)
                    .FirstPageTray = Word.WdPaperTray.wdPrinterDefaultBin
                    .OtherPagesTray = Word.WdPaperTray.wdPrinterDefaultBin
                    .SectionStart = Word.WdSectionStart.wdSectionNewPage
                    .OddAndEvenPagesHeaderFooter = False
                    .DifferentFirstPageHeaderFooter = False
                    .VerticalAlignment = Word.WdVerticalAlignment.wdAlignVerticalTop
                    .SuppressEndnotes = False
                    .MirrorMargins = False
                End With

                If bWordHdrFtr Then GenHeaderFooter()
                ' GenHeaderFooter leaves the pane on the footer. Switching back to the main
                ' document must happen before any section text is typed, or that text would land
                ' in the footer.
                .ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekMainDocument 'go back to the active document after inserting header/footer

                ' Without a header and footer, the same title, version and date go into the first
                ' paragraph of the body instead.
                If Not bWordHdrFtr Then Heading(iTab) ' Print heading text if headings not printed as header/footer into

                PrintAssignInfo_Tab0(iTab)                                                  'print Assign. Info to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 30
                PrintSamplingObj_Tab1(iTab)                                                 'print Sampling Objective to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 40
                PrintUniverseDesc_Tab2(iTab)                                                'print Universe Desc. to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 50
                PrintSamplingFrame_Tab3(iTab)                                               'print Sample Frame to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 60
                PrintSamplingApproach_Tab4(iTab)                                            'print Sample Approach to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 70
                ' Precision is written before selection and evaluation, so the document order
                ' differs from the tab numbers in the method names.
                PrintPrecision_Tab7(iTab)                                                 'print Sample Precision to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 80
                PrintSelectionMethod_Tab5(iTab)                                             'print Sample Selection to the Word document
                EZQforms.SamplePlan.ProgressBar.Value = 90
                PrintEvaluationMethod_Tab6(iTab)                                            'print Sample Evaluation to the Word document
                .WindowState = Microsoft.Office.Interop.Word.WdWindowState.wdWindowStateMinimize : .Visible = True
            End With

            AddWordDocsToList(MyWord.ActiveDocument, WordFilesAdded)
            EZQforms.SamplePlan.ProgressBar.Value = 100

        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "Prt_SplanToWord")
        Finally
            ' Hides the progress panel on success and on failure, including the early exit when
            ' Word is unavailable.
            EZQforms.SamplePlan.pnlProgressbar.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' Writes the page header, a centred bold title with a rule below it. Then it writes the
    ''' footer: version, Page X of Y using PAGE and NUMPAGES fields, and today's date, separated by
    ''' tabs. It moves the view into the header and then the footer and leaves it there for the
    ''' caller to restore.
    ''' </summary>
    Private Sub GenHeaderFooter() 'add headers and footers to current document.
        Try
            With MyWord
                'heading
                .ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageHeader

                With .Selection
                    .Font.Bold = True : .Font.Size = 16 : .Font.Name = "Times New Roman"
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                    .TypeText("Sampling Plan")
                    ' The rule runs from x 72 to x 540 at y 72 points, spanning the text width
                    ' between 1-inch margins on a 612-point page; the footer rule does the same at
                    ' y 729.
                    .HeaderFooter.Shapes.AddLine(72, 72, 540, 72).Select()
                End With
                'footer
                .ActiveWindow.ActivePane.View.SeekView = Word.WdSeekView.wdSeekCurrentPageFooter
                With .Selection
                    .Font.Bold = False : .Font.Size = 8 : .Font.Name = "Times New Roman"
                    .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                    .TypeText("EZ-Quant (Ver " & gsAppVer & ")" & vbTab)
                    .TypeText("Page ")
                    ' Fields keep the page numbers current as the document grows, which typed
                    ' numbers would not.
                    .Fields.Add(.Range, Word.WdFieldType.wdFieldPage)
                    .TypeText(" of ")
                    .Fields.Add(.Range, Word.WdFieldType.wdFieldNumPages)
                    .TypeText(vbTab)
                    ' Visual Basic converts the Date to a string and omits the time part when it
                    ' is midnight, as Today's value is, so only the date appears.
                    .TypeText(Date.Today())
                    .HeaderFooter.Shapes.AddLine(72, 729, 540, 729).Select()
                End With
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "GenHeaderFooter")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a one-line heading as the document's first paragraph. The version sits at the left
    ''' margin, the title on a centre tab at 3.25 inches (234 points), and the date on a right tab
    ''' at 6.5 inches (468 points), matching the 6.5-inch text width.
    ''' </summary>
    Private Sub Heading(ByRef iTab() As Integer) 'print heading info
        Try
            With MyWord.Selection
                .Font.Name = "Times New Roman" : .ParagraphFormat.LeftIndent = iTab(0)
                .ParagraphFormat.TabStops.ClearAll()
                .ParagraphFormat.TabStops.Add(iPointsFromInches(3.25), Word.WdTabAlignment.wdAlignTabCenter)
                .ParagraphFormat.TabStops.Add(iPointsFromInches(6.5), Word.WdTabAlignment.wdAlignTabRight)
                .Font.Bold = False : .Font.Size = 8 : .TypeText("EZ-Quant (Ver " & gsAppVer & ")" & vbTab)
                .Font.Bold = False : .Font.Size = 16 : .TypeText("Sampling Plan" & vbTab)
                .Font.Bold = False : .Font.Size = 8 : .TypeText(Date.Today)
                ' Tab stops are cleared after the paragraph break so the text that follows does
                ' not inherit them.
                .TypeParagraph() : .ParagraphFormat.TabStops.ClearAll()
                'Give a solid underline under the heading thru the full line width.
                MyWord.ActiveDocument.Range(Start:=MyWord.ActiveDocument.Paragraphs(1).Range.Start,
                        End:=MyWord.ActiveDocument.Paragraphs(1).Range.End).Underline = Word.WdUnderline.wdUnderlineSingle
                ' The underline applied above covers Paragraphs(1), which holds the heading
                ' because this runs before any section text is typed into the new document.
                .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Heading")
        End Try
    End Sub

    ''' <summary>
    ''' Each label is typed in bold and its value in plain text, and sOutWord turns a blank entry
    ''' into not specified.
    ''' </summary>
    Private Sub PrintAssignInfo_Tab0(ByRef iTab() As Integer) 'print assign info to the Word doc
        Try
            With MyWord.Selection
                Dim strHead As String = "Assignment Information"
                PrintHdg(strHead, iTab) : .TypeParagraph()  'fonts (size, bold, alignment) and indentation defined here
                .Font.Bold = True : .TypeText("Assignment Number: ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtAssignNum.Text)) : .TypeParagraph() : .TypeParagraph()
                .Font.Bold = True : .TypeText("Assignment Description: ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtAssignDesc.Text)) : .TypeParagraph() 'Assignment Descr
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintAssignInfo")
        End Try
    End Sub


    ''' <summary>
    ''' The testing type decides the second label: amounts lead to error types and compliance leads
    ''' to attributes. If neither button is checked, no label is typed and the tested text follows
    ''' the testing line directly.
    ''' </summary>
    Private Sub PrintSamplingObj_Tab1(ByRef iTab() As Integer) 'print sampling objective to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Sampling Objective"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                .TypeText(sOutWord(EZQforms.SamplePlan.txtObjective.Text)) : .TypeParagraph() : .TypeParagraph()
                .Font.Bold = True : .TypeText("Testing:  ") : .Font.Bold = False
                If EZQforms.SamplePlan.rbtnTestingVar.Checked Then
                    .TypeText("Amounts") : .TypeParagraph() : .TypeParagraph()
                    .Font.Bold = True : .TypeText("Errors type(s) tested:  ") : .Font.Bold = False
                ElseIf EZQforms.SamplePlan.rbtnTestingAtt.Checked Then
                    .TypeText("Compliance") : .TypeParagraph() : .TypeParagraph()
                    .Font.Bold = True : .TypeText("Attributes tested:  ") : .Font.Bold = False
                End If
                .TypeText(sOutWord(EZQforms.SamplePlan.txtToBeTested.Text)) : .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintSamplingObj")
        End Try
    End Sub

    ''' <summary>
    ''' The universe absolute value is listed only when amounts testing is selected.
    ''' </summary>
    Private Sub PrintUniverseDesc_Tab2(ByRef iTab() As Integer) 'print universe desc to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Universe Description"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                .Font.Bold = True : .TypeText("Sampling Unit:  ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtDefineSampleUnit.Text)) : .TypeParagraph() : .TypeParagraph()
                .Font.Bold = True : .TypeText("Scope of the Sample:  ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtDefineSampleScope.Text)) : .TypeParagraph() : .TypeParagraph()
                .Font.Bold = True : .TypeText("Universe Quantity:  ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtUniverseItems.Text)) : .TypeParagraph()
                If EZQforms.SamplePlan.rbtnTestingVar.Checked Then
                    .Font.Bold = True : .TypeText("Universe Absolute Value:  ") : .Font.Bold = False : .TypeText(sOutWord(EZQforms.SamplePlan.txtUniverseAmt.Text)) : .TypeParagraph()
                End If
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintUniverseDesc")
        End Try
    End Sub

    ''' <summary>
    ''' The reconciliation line prints the caption of the checked option. Extraneous-item text
    ''' follows for the includes options and absent-item text for the excludes options, so the
    ''' combined option prints both, each after its label caption.
    ''' </summary>
    Private Sub PrintSamplingFrame_Tab3(ByRef iTab() As Integer) 'print sampling frame to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Sampling Frame"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                .TypeText(sOutWord(EZQforms.SamplePlan.txtFrameDesc.Text)) : .TypeParagraph() : .TypeParagraph()
                .Font.Bold = True : .TypeText("Reconciliation of Universe and Sampling Frame:  ") : .Font.Bold = False
                If EZQforms.SamplePlan.rbtnFrameMatches.Checked Then
                    .TypeText(sOutWord(EZQforms.SamplePlan.rbtnFrameMatches.Text))
                ElseIf EZQforms.SamplePlan.rbtnFrameIncludes.Checked Then
                    .TypeText(sOutWord(EZQforms.SamplePlan.rbtnFrameIncludes.Text))
                ElseIf EZQforms.SamplePlan.rbtnFrameExcludes.Checked Then
                    .TypeText(sOutWord(EZQforms.SamplePlan.rbtnFrameExcludes.Text))
                ElseIf EZQforms.SamplePlan.rbtnFrameIncludesExcludes.Checked Then
                    .TypeText(sOutWord(EZQforms.SamplePlan.rbtnFrameIncludesExcludes.Text))
                Else
                    .TypeText(sOutWord(""))
                End If
                If EZQforms.SamplePlan.rbtnFrameIncludes.Checked Or EZQforms.SamplePlan.rbtnFrameIncludesExcludes.Checked Then
                    .TypeParagraph() : .TypeParagraph()
                    .TypeText(EZQforms.SamplePlan.lblSamplingFrame_Extraneous.Text & "  ")
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtSamplingFrame_Extraneous.Text))
                End If
                If EZQforms.SamplePlan.rbtnFrameExcludes.Checked Or EZQforms.SamplePlan.rbtnFrameIncludesExcludes.Checked Then
                    .TypeParagraph() : .TypeParagraph()
                    .TypeText(EZQforms.SamplePlan.lblSamplingFrame_Absence.Text & "  ")
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtSamplingFrame_Absence.Text))
                End If
                .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintSamplingFrame")
        End Try
    End Sub

    ''' <summary>
    ''' Checked options are read from outer to inner: first the sampling type, then the unit or
    ''' attribute method. Any level with nothing checked prints not specified.
    ''' </summary>
    Private Sub PrintSamplingApproach_Tab4(ByRef iTab() As Integer) 'print sampling approach to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Sampling Approach"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                If EZQforms.SamplePlan.rbtnSampling_Var.Checked Then
                    If EZQforms.SamplePlan.rbtnPhysUnit.Checked Then
                        If EZQforms.SamplePlan.rbtnStratified.Checked Then
                            .TypeText("Stratified Physical Unit Sampling")
                        ElseIf EZQforms.SamplePlan.rbtnSimple.Checked Then
                            .TypeText("Simple (unstratified) Physical Unit Sampling")
                        Else
                            .TypeText(sOutWord(""))
                        End If
                    ElseIf EZQforms.SamplePlan.rbtnDlrUnit.Checked Then
                        .TypeText("Dollar Unit Variable Sampling")
                    Else
                        .TypeText(sOutWord(""))
                    End If
                ElseIf EZQforms.SamplePlan.rbtnSampling_Att.Checked Then
                    If EZQforms.SamplePlan.rbtnAttDisc.Checked Then
                        .TypeText("Discovery Acceptance Sampling for Attributes")
                    ElseIf EZQforms.SamplePlan.rbtnAttOneStep.Checked Then
                        .TypeText("One-Step Acceptance Sampling for Attributes")
                    ElseIf EZQforms.SamplePlan.rbtnAttTwoStep.Checked Then
                        .TypeText("Two-Step Acceptance Sampling for Attributes")
                    ElseIf EZQforms.SamplePlan.rbtnAttEst.Checked Then
                        .TypeText("Error Rate Estimation Sampling for Attributes")
                    ElseIf EZQforms.SamplePlan.rbtnAttOther.Checked Then
                        .TypeText("Sampling for attributes, described as follows:  ")
                        .TypeText(sOutWord(EZQforms.SamplePlan.txtExplainOtherAttType.Text))
                    Else
                        .TypeText(sOutWord(""))
                    End If
                Else
                    .TypeText(sOutWord(""))
                End If
                .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintSamplingApproach")
        End Try
    End Sub

    ''' <summary>
    ''' Variables sampling and attribute estimation share the precision, confidence and size lines.
    ''' The other attribute methods print critical rates, then false-alarm rates for one-step and
    ''' two-step only, then sample size. Precision, confidence and size are typed without sOutWord,
    ''' so a blank confidence prints just the percent sign.
    ''' </summary>
    Private Sub PrintPrecision_Tab7(ByRef iTab() As Integer) 'print sampling precision to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Precision/Sample Size"
                PrintHdg(strHead, iTab)   'DefaultParaBold,DefaultParaSize,Bolded header, appropriate tab,font,size,etc.
                .TypeParagraph()
                If EZQforms.SamplePlan.rbtnSampling_Var.Checked Or
                        (EZQforms.SamplePlan.rbtnSampling_Att.Checked And EZQforms.SamplePlan.rbtnAttEst.Checked) Then
                    .Font.Bold = True : .TypeText("Desired Precision:  ") : .Font.Bold = False
                    .TypeText(EZQforms.SamplePlan.txtDesiredPrecision.Text)
                    .TypeParagraph() : .Font.Bold = True : .TypeText("Desired Confidence:  ") : .Font.Bold = False
                    .TypeText(EZQforms.SamplePlan.txtDesiredConfidence.Text & "%") : .TypeParagraph()
                    .Font.Bold = True : .TypeText("Sample Size: ") : .Font.Bold = False : .TypeText(EZQforms.SamplePlan.txtSampleSize.Text & " Items")
                ElseIf EZQforms.SamplePlan.rbtnSampling_Att.Checked Then
                    If EZQforms.SamplePlan.rbtnAttDisc.Checked Or EZQforms.SamplePlan.rbtnAttOneStep.Checked Or
                             EZQforms.SamplePlan.rbtnAttTwoStep.Checked Or EZQforms.SamplePlan.rbtnAttOther.Checked Then
                        .Font.Bold = True : .TypeText("Critical Error Rate(s) and Desired Gov't Risk:") : .Font.Bold = False
                        .TypeParagraph() : .TypeText(sOutWord(EZQforms.SamplePlan.txtPrecGoals_Att_CERs.Text))
                        .TypeParagraph() : .TypeParagraph()
                        If EZQforms.SamplePlan.rbtnAttTwoStep.Checked Or EZQforms.SamplePlan.rbtnAttOneStep.Checked Then
                            .Font.Bold = True : .TypeText("False Alarm Error Rate(s) and False Alarm Risk:") : .Font.Bold = False
                            .TypeParagraph() : .TypeText(sOutWord(EZQforms.SamplePlan.txtPrecGoals_Att_FARs.Text))
                            .TypeParagraph() : .TypeParagraph()
                        End If
                        .Font.Bold = True : .TypeText("Sample Size:") : .Font.Bold = False
                        .TypeParagraph() : .TypeText(sOutWord(EZQforms.SamplePlan.txtSampleSize_Att.Text)) : .TypeParagraph()
                    Else
                        .TypeText(sOutWord(""))
                    End If
                Else
                    .TypeText(sOutWord(""))
                End If
                .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintPrecision")
        End Try
    End Sub

    ''' <summary>
    ''' Automated selection names the tool and the seed. Manual selection names the randomization
    ''' method, then the seed, then the described manual process.
    ''' </summary>
    Private Sub PrintSelectionMethod_Tab5(ByRef iTab() As Integer) 'print sampling selection to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                Dim strHead As String = "Sample Selection Method"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                If EZQforms.SamplePlan.rbtnSelection_automated.Checked Then
                    .TypeText("Automated sample selection using ")
                    If EZQforms.SamplePlan.rbtnSamplingTool_EZQ.Checked Then
                        .TypeText("EZ-Quant.")
                    ElseIf EZQforms.SamplePlan.rbtnSamplingTool_Other.Checked Then
                        .TypeText("the process described as follows.  ")
                        .TypeText(sOutWord(EZQforms.SamplePlan.txtSamplingTool_other.Text))
                    Else
                        .TypeText(sOutWord(""))
                    End If
                    .TypeParagraph() : .TypeParagraph()
                    .Font.Bold = True : .TypeText("Random Sampling Seed: ") : .Font.Bold = False
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtRandomStart.Text))
                ElseIf EZQforms.SamplePlan.rbtnSelection_manual.Checked Then
                    .Font.Bold = True : .TypeText("Randomization method:  ") : .Font.Bold = False
                    If EZQforms.SamplePlan.rbtnRandomize_EZQ.Checked Then
                        .TypeText("EZ-Quant random number generator.")
                    ElseIf EZQforms.SamplePlan.rbtnRandomize_OtherAuto.Checked Then
                        .TypeText("Automated randomization described as follows.  ")
                        .TypeText(sOutWord(EZQforms.SamplePlan.txtRandomize_Describe.Text))
                    ElseIf EZQforms.SamplePlan.rbtnRandomize_Manual.Checked Then
                        .TypeText("Manual randomization described as follows.  ")
                        .TypeText(sOutWord(EZQforms.SamplePlan.txtRandomize_Describe.Text))
                    Else
                        .TypeText(sOutWord(""))
                    End If
                    .TypeParagraph() : .Font.Bold = True : .TypeText("Random Sampling Seed: ") : .Font.Bold = False
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtRandomStart.Text))
                    .TypeParagraph() : .TypeParagraph()
                    .TypeText("Manual sample selection process described as follows.  ")
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtSelection_Describe.Text))
                Else
                    .TypeText(sOutWord(""))
                End If
                .TypeParagraph()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintSelectionMethod")
        End Try
    End Sub

    ''' <summary>
    ''' For automated evaluation the caption of the checked built-in method is typed as is, and both
    ''' other-method options share one description field. This section ends without a closing
    ''' paragraph break because it is the last one written.
    ''' </summary>
    Private Sub PrintEvaluationMethod_Tab6(ByRef iTab() As Integer) 'print sampling evaluation to the Word document
        Try
            With MyWord.Selection : .TypeParagraph()
                'Print DefaultParaBOLD, Size, bold header, and right tab & font.
                Dim strHead As String = "Sample Evaluation Method"
                PrintHdg(strHead, iTab) : .TypeParagraph()
                If EZQforms.SamplePlan.rbtnEvaluation_automated.Checked Then
                    .TypeText("Automated Sample Evaluation Using ")
                    If EZQforms.SamplePlan.rbtnEZQ_PUS_eval.Checked Then		'types the .Text of the selected button.
                        .TypeText(EZQforms.SamplePlan.rbtnEZQ_PUS_eval.Text)
                    ElseIf EZQforms.SamplePlan.rbtnEZQ_DUS_eval.Checked Then
                        .TypeText(EZQforms.SamplePlan.rbtnEZQ_DUS_eval.Text)
                    ElseIf EZQforms.SamplePlan.rbtnEZQ_AttOneStep_eval.Checked Then
                        .TypeText(EZQforms.SamplePlan.rbtnEZQ_AttOneStep_eval.Text)
                    ElseIf EZQforms.SamplePlan.rbtnEZQ_AttTwoStep_eval.Checked Then
                        .TypeText(EZQforms.SamplePlan.rbtnEZQ_AttTwoStep_eval.Text)
                    ElseIf EZQforms.SamplePlan.rbtnOtherVar_eval.Checked Or EZQforms.SamplePlan.rbtnOtherAtt_eval.Checked Then
                        .TypeText("the evaluation method described as follows.  ")
                        .TypeText(sOutWord(EZQforms.SamplePlan.txtEvaluationTool_other.Text))
                    Else
                        .TypeText(sOutWord(""))
                    End If
                ElseIf EZQforms.SamplePlan.rbtnEvaluation_manual.Checked Then
                    .TypeText("Manual sample evaluation described as follows.  ")
                    .TypeText(sOutWord(EZQforms.SamplePlan.txtManual_Describe.Text))
                Else
                    .TypeText(sOutWord(""))
                End If
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintEvaluationMethod")
        End Try
    End Sub

    ''' <summary>
    ''' Types a section heading in bold 12-point at iTab(0) with left alignment and breaks the
    ''' paragraph. It then sets the new paragraph's indent to iTab(1) and the font to plain 10-point
    ''' for the body. The first size 10 is overridden by the 12 that follows. Callers type another
    ''' break right after, leaving a blank line under the heading.
    ''' </summary>
    Private Sub PrintHdg(ByRef sHead As String, ByRef iTab() As Integer)
        Try
            With MyWord.Selection
                .Font.Size = 10 : .ParagraphFormat.LeftIndent = iTab(0) : .Font.Bold = True
                .Font.Size = 12 : .Font.Name = "Times New Roman"
                .ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphLeft
                .TypeText(sHead)
                .TypeParagraph()
                .ParagraphFormat.LeftIndent = iTab(1)
                .Font.Bold = False : .Font.Size = 10
            End With

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "PrintHdg")
        End Try
    End Sub
End Module
