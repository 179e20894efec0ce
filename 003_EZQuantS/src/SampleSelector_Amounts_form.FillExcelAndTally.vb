' Reads the numeric amount column of an Excel worksheet into the InRecord array, then totals those
' amounts for the audit labels. bFill_Array_Excel first has bCheckFields_GetColTitles rebuild the
' Field array from the form's grids or lists, with Field(0) as the amount column. It then checks
' that each used field's workbook and worksheet are open and reads Field(0)'s range row by row,
' counting hidden and non-numeric rows apart. Last it calls TallyUniverse. Universe, ImportFile,
' Field, InRecord, MyExcel and NeedToReadFile are shared state, and a successful read clears
' NeedToReadFile so later calls skip the work.
Imports EZQuantS.EZQ_Common
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports EZQuantS.AllCommon
Imports EZQuantS.General_Module
Imports EZQuantS.Module1
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

#Region "Read Field(s) and Create Array"

    '----------------------------------------------------------------------------------------
    '   Attemt to load requested Excel workbook.
    '       Locate begin row and column and read desired column of data into array
    '----------------------------------------------------------------------------------------
    Public Function bFill_Array_Excel() As Boolean
        Const sPROC_NAME As String = "bFill_Array_Excel"
        ' When no re-read is needed, InRecord and the Universe totals from the earlier read are
        ' kept as they are.
        If Not NeedToReadFile Then
            Return True
        End If
        ' Created outside the Try so the Finally block can close it on every exit path, including
        ' the early Returns below.
        Dim ProcessMsg As New ProcessMsg_form
        Try
            Dim rangeSample As Excel.Range

            ' Field is rebuilt here, and if no usable field is found nothing is read from Excel.
            If Not bCheckFields_GetColTitles() Then Return False
            For iIdx As Integer = 0 To Field.Length - 1 Step 1
                If Field(iIdx).bUsed Then
                    ' A workbook that is not loaded yet is opened through the import path. The
                    ' worksheet check that follows is what decides whether reading goes on.
                    If Not bWorkBookLoaded(Field(iIdx).sWrkBk, MyExcel.Application, Nothing) Then _
                       bInvokeExcelInput(ImportFile.Path)

                    'added just now!!  06.28.17
                    If Not bWBookWSheetOK(MyExcel.Application, Field(iIdx).sWrkBk, Field(iIdx).sWrkSht) Then
                        Return False
                    End If
                End If
            Next

            ' Only Field(0), the amount column, sets the count, and it is inclusive of both end
            ' rows: RowStart 2 and RowEnd 101 give 100 rows.
            ImportFile.RecordCount = Field(0).RowEnd - Field(0).RowStart + 1
            Dim i As Long = 0

            Dim bOK As Boolean = True
            Dim rec As Long = 0
            ' All Universe counters are reset, because the loop below only adds to them.
            With Universe
                .Frame_Records_Number = ImportFile.RecordCount
                .Frame_Records_NumberRejected = 0
                .Excluded_HiddenRecords_AbsoluteAmounts_Total = 0
                .Excluded_HiddenRecords_NetAmounts_Total = 0
                .Excluded_HiddenRecords_Number = 0
                .Frame_TitleRecords_Number = 0
            End With
            ' A heading row is part of the range but is not a record, so 100 rows become 99
            ' records and 1 title row.
            If ImportFile.FirstRowIsHeadings Then
                Universe.Frame_Records_Number -= 1
                Universe.Frame_TitleRecords_Number += 1
            End If
            ' Sized for every data row. It is trimmed after the loop once hidden and rejected rows
            ' are known.
            ReDim InRecord(Universe.Frame_Records_Number - 1)

            ' SortedAsRead starts True and stays True only while each accepted amount's absolute
            ' value is no larger than the previous one's.
            Universe.SortedAsRead = True : Universe.Sorted = False
            'read in user-selected array and save value for audit purposes
            Dim iInterval% = 1
            With ProcessMsg.prgMsg
                .Minimum = 0 : .Maximum = 100 : .Step = iInterval
            End With
            ' Records per 1% progress step, by integer division: 5,000 records give 50. The
            ' progress window appears only above 10 per step, that is from 1,100 records up.
            Dim Pcnt_Complete As Long = Universe.Frame_Records_Number \ ProcessMsg.prgMsg.Maximum
            Dim Enough_Records As Boolean = Pcnt_Complete > 10
            Dim Record_Count As Long = 0
            ' The form is disabled during the read, and the Finally block enables it again.
            If Enough_Records Then
                With ProcessMsg
                    .lblMsg.Text = "Reading Excel spreadsheet (amount field)" & vbCrLf & "Please wait."
                    .prgMsg.Visible = True : .btnCancel.Visible = True : System.Windows.Forms.Application.DoEvents() : .Visible = True
                End With : Me.Enabled = False : System.Windows.Forms.Application.DoEvents()
            End If

            'get the range to read
            rangeSample = TryCast(MyExcel.Workbooks(Field(0).sWrkBk).Worksheets(Field(0).sWrkSht).Range(Field(0).sRange), Excel.Range)
            ' TryCast yields Nothing when the lookup does not return an Excel Range, so reading
            ' stops here with a message.
            If rangeSample Is Nothing Then
                Display_Dialog("Unable to read Excel range", " ", "/O")
                Return False
            End If
            With rangeSample
                ' rec holds the last row handled and is incremented before use, so 1 makes the
                ' loop start at range row 2 and skip the heading.
                If ImportFile.FirstRowIsHeadings Then
                    rec = 1 'Skip if we already named column heads
                Else
                    'IMPORTANT NOTE: If first row is not set to heading, then we assume the
                    '   first row contains the data and we will check that there is real data in
                    '   the first cell. If the first cell is not numberic we'll suggest that
                    '   they forgot to set the FirstRowIsHeadings option
                    If Not IsNumeric(.Cells(1, 1).Value2) Then
                        Dim msg As String
                        msg = "Non-numeric data is in the first cell of the amount input range: '" _
                              & .Cells(1, 1).Text & "'" _
                              & vbCrLf & vbLf _
                              & "Press Cancel to go back and set the first data row as column headings" _
                              & vbCrLf & "or press OK to continue."
                        ' Cancel returns False with NeedToReadFile unchanged, so the next call
                        ' reads again. OK goes on with row 1 as data, and a non-numeric row 1 is
                        ' then counted as rejected.
                        If Display_Dialog(msg, , "/O/c") = DialogResult.Cancel Then Return False
                        msg = String.Empty
                    End If
                    ' Starting from 0 makes the first pass read range row 1.
                    rec = 0
                End If

                'read the data into a 2D array of type 'object'
                Dim bReadOK As Boolean = True
                Dim dataArray(,) As Object = Nothing
                Try
                    ' A single Value call returns the whole range as a 1-based 2D array, which is
                    ' faster than reading cell by cell. If it fails, for example when a one-cell
                    ' range returns a scalar, each row is read through Cells instead.
                    dataArray = rangeSample.Value(Excel.XlRangeValueDataType.xlRangeValueDefault)
                Catch ex As Exception
                    bReadOK = False
                End Try

                ' The bound is the full row count of the range, heading included. bOK turns False
                ' when the user cancels, which ends the loop.
                Do While rec < Universe.Frame_Records_Number + _
                               Universe.Frame_TitleRecords_Number And bOK
                    Dim NumRecs As Double
                    Dim bIsNumeric As Boolean
                    rec += 1

                    'the hidden logic is separate to avoid constantly using the 'if' statement
                    'in an iterative loop.
                    If ImportFile.IgnoreHiddenRecords Then
                        ' Hidden rows are always read through Cells and never enter InRecord.
                        ' Their numeric amounts only go to the exclusion totals, so a hidden -30
                        ' adds -30 to the net total and 30 to the absolute total.
                        If .Rows(rec).Hidden Then
                            Universe.Excluded_HiddenRecords_Number += 1
                            If IsNumeric(.Cells(rec, 1).Value2) Then
                                NumRecs = .Cells(rec, 1).Value2
                                Universe.Excluded_HiddenRecords_NetAmounts_Total += NumRecs
                                Universe.Excluded_HiddenRecords_AbsoluteAmounts_Total += Math.Abs(NumRecs)
                            End If
#Region " UNHIDDEN RECORDS "
                        Else
                            ' Array indexes are 1-based, so dataArray(rec, 1) is the same cell as
                            ' .Cells(rec, 1).
                            If bReadOK Then
                                'we have an array
                                bIsNumeric = IsNumeric(dataArray(rec, 1))
                                If bIsNumeric Then
                                    NumRecs = dataArray(rec, 1)
                                End If
                            Else
                                'read from spreadsheet directly
                                bIsNumeric = IsNumeric(.Cells(rec, 1).Value2)
                                If bIsNumeric Then
                                    NumRecs = .Cells(rec, 1).Value2
                                End If
                            End If
                            ' Accepted amounts are packed from index 0 with no gaps. RecID keeps
                            ' the row number inside the range, so with a heading row the first
                            ' data row gets RecID 2.
                            If bIsNumeric Then
                                i += 1
                                InRecord(i - 1).RecID = rec
                                InRecord(i - 1).Amt = NumRecs
                                If Universe.SortedAsRead Then
                                    If i > 1 Then
                                        ' Amounts 50, -40 and 40 keep the flag True, while 50
                                        ' followed by 60 clears it. Once it is False the check is
                                        ' skipped.
                                        Universe.SortedAsRead = Math.Abs(InRecord(i - 1).Amt) <= _
                                                                Math.Abs(InRecord(i - 2).Amt)
                                    End If
                                End If
                            Else
                                ' A visible row whose cell is not numeric is counted here and left
                                ' out of InRecord.
                                Universe.Frame_Records_NumberRejected += 1
                            End If
#End Region

                        End If
                        '----------------------------------------------------------
                        '   New pre 12.31.2014 no hide logic:
                        '----------------------------------------------------------
                    Else
                        ' With hidden rows not ignored, every row takes the same path as a visible
                        ' row above.
                        If bReadOK Then
                            'we use the array
                            bIsNumeric = IsNumeric(dataArray(rec, 1))
                            If bIsNumeric Then
                                NumRecs = dataArray(rec, 1)
                            End If
                        Else
                            'we read from the spreadsheet
                            bIsNumeric = IsNumeric(.Cells(rec, 1).Value2)
                            If bIsNumeric Then
                                NumRecs = .Cells(rec, 1).Value2
                            End If
                        End If
                        If bIsNumeric Then
                            i += 1
                            InRecord(i - 1).RecID = rec
                            InRecord(i - 1).Amt = NumRecs
                            If Universe.SortedAsRead Then
                                If i > 1 Then
                                    Universe.SortedAsRead = Math.Abs(InRecord(i - 1).Amt) <= _
                                                           Math.Abs(InRecord(i - 2).Amt)
                                End If
                            End If
                        Else
                            Universe.Frame_Records_NumberRejected += 1
                        End If
                    End If

                    ' About every Pcnt_Complete records the bar steps and DoEvents lets the Cancel
                    ' click be processed. The counter resets to 1, not 0.
                    If Enough_Records Then
                        Record_Count += 1
                        If Record_Count > Pcnt_Complete Then
                            System.Windows.Forms.Application.DoEvents()
                            ProcessMsg.prgMsg.PerformStep() : Record_Count = 1
                        End If
                        bOK = Not (ProcessMsg.Cancelled)
                    End If
                Loop
            End With

            If bOK Then
                ' i is the number of accepted records. If i is 0, ReDim Preserve to -1 leaves an
                ' empty array, and the totals then come out as zero.
                If i < InRecord.Length Then
                    ReDim Preserve InRecord(i - 1)
                    If Universe.Frame_Records_NumberRejected > 0 Then
                        ' The progress window is closed first so the message is not hidden behind
                        ' it. The Finally block closes it again without harm.
                        ProcessMsg.Close()
                        Display_Dialog("Non-numeric values were encountered " & _
                                        "in the amount field for " & _
                            Universe.Frame_Records_NumberRejected.ToString & _
                            " record(s)." & vbCrLf & "The records were ignored", , "/O")
                    End If
                End If
                ' The totals are computed only after the trim, so Items_Number matches the
                ' accepted records.
                TallyUniverse()
                NeedToReadFile = False
                Return True
            Else
                ' A cancelled read returns False and leaves NeedToReadFile set, so the data is
                ' read in full again next time.
                Return False
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, sPROC_NAME)
            Return False
        Finally
            ProcessMsg.Close()
            Me.Enabled = True
        End Try

    End Function

    '----------------------------------------------------------------------------------------
    '   Scan universe and record key statistics
    '----------------------------------------------------------------------------------------
    Friend Sub TallyUniverse()
        ' Totals are recomputed from InRecord alone, while the hidden-row exclusions kept by
        ' bFill_Array_Excel are left untouched. Amounts 10, -4 and 0 give a net total of 6, an
        ' absolute total of 14, a positive total of 10, a negative total of -4, and one item of
        ' each kind.
        Const sPROC_NAME As String = "TallyUniverse"
        Try
            Dim index As Long
            With Universe
                .AbsoluteAmounts_Total = 0
                .NetAmounts_Total = 0
                .PositiveAmounts_Total = 0
                .NegativeAmounts_Total = 0
                .PositiveItems_Number = 0
                .NegativeItems_Number = 0
                .ZeroItems_Number = 0
                .Items_Number = InRecord.Length

                For index = 0 To .Items_Number - 1
                    .NetAmounts_Total += InRecord(index).Amt
                    If InRecord(index).Amt > 0 Then
                        .AbsoluteAmounts_Total += InRecord(index).Amt
                        .PositiveAmounts_Total += InRecord(index).Amt
                        .PositiveItems_Number += 1
                    ElseIf InRecord(index).Amt < 0 Then
                        ' Subtracting a negative amount adds its absolute value, so no call to
                        ' Math.Abs is needed.
                        .AbsoluteAmounts_Total -= InRecord(index).Amt
                        .NegativeAmounts_Total += InRecord(index).Amt
                        .NegativeItems_Number += 1
                    Else
                        .ZeroItems_Number += 1
                    End If
                Next

                lblAuditUniverse_count.Text = FormatNumText(.Items_Number, 0, True)

                ' The decimal places are fixed at 2 here, replacing any earlier value.
                Universe.DP_Amt = 2
                ' The amount label shows the absolute total, not the net total.
                lblAuditUniverse_amount.Text = FormatNumText(.AbsoluteAmounts_Total, Universe.DP_Amt, True)
            End With

        Catch ex As Exception
            ' Errors are only shown to the user. Callers get no failure signal, and totals may be
            ' partly updated.
            Display_Error(ex.Message, Err.Number, sPROC_NAME)
        End Try
    End Sub

    '----------------------------------------------------------------------------------------
    '   Make sure requested field is available and has legit column head.
    '----------------------------------------------------------------------------------------
    Private Function bCheckFields_GetColTitles() As Boolean
        Const sPROC_NAME As String = "bCheckFields_GetColTitles"
        Try
            ' Each import type fills Field from a different control, and any type not listed makes
            ' the check fail.
            Select Case ImportFile.Type
                Case FileTypes.Excel_worksheet_1

                    ' Slot 0 is the amount field and slots 1 to Count are the selected description
                    ' fields. ReDim without Preserve discards the previous entries.
                    ReDim Field(lstDescFieldsSelected.Items.Count)
                    'get first field info
                    Field(0).bBlankChkd = (Field(0).sFldName = lstNumberFields.SelectedItem.ToString)
                    Field(0).sFldName = lstNumberFields.SelectedItem.ToString
                    Field(0).bUsed = True

                    Dim int_Len As Integer = lstDescFieldsSelected.Items.Count
                    Dim i As Integer
                    'get the selected description fields, if any
                    For i = 1 To int_Len
                        ' iFld is the zero-based position of the description field in the selected
                        ' list.
                        Field(i).iFld = i - 1
                        Field(i).bBlankChkd = (Field(i).sFldName = lstDescFieldsSelected.Items(Field(i).iFld).ToString)
                        Field(i).sFldName = lstDescFieldsSelected.Items(Field(i).iFld).ToString
                        Field(i).bUsed = True
                    Next

                Case FileTypes.Fixed_length_text_file_2, FileTypes.Delimited_text_file_3

                    With spdTextfileFields.Sheets(0)
                        ' There is one Field per grid row. Column 3 is the name, columns 4 and 5
                        ' give fixed start and stop positions, column 9 gives the delimited field
                        ' number, and a value of 0 or less in column 6 marks the row as unused.
                        ReDim Field(.RowCount - 1)

                        Dim j As Integer = -1
                        For k As Integer = 0 To .RowCount - 1
                            j += 1
                            Field(j).bUsed = True
                            Field(j).sFldName = .Cells(k, 3).Text
                            If ImportFile.Type = FileTypes.Fixed_length_text_file_2 Then
                                Field(j).iFld = k
                                Field(j).Start = .Cells(k, 4).Value
                                Field(j).Stopp = .Cells(k, 5).Value
                            Else 'delimited file
                                Field(j).iFld = .Cells(k, 9).Value
                            End If
                            If .Cells(k, 6).Value <= 0 Then Field(j).bUsed = False
                            ' Decrementing j lets the next used row overwrite an unused entry.
                            ' Rows marked used, unused, used end with j = 1, in Field(0) and
                            ' Field(1).
                            If Not Field(j).bUsed Then j -= 1
                        Next
                        If j < .RowCount - 1 Then ReDim Preserve Field(j)

                        ' No usable row leaves j at -1 and the check fails.
                        If j < 0 Then Return False
                    End With

                Case FileTypes.MS_Excel_spreadsheet_5

                    With spdExcelFileFields.Sheets(0)
                        ' Column 8 holds the sheet, 9 the workbook, 4 the column letters, 5 and 6
                        ' the start and end rows, and 7 the use flag. Any blank or out-of-range
                        ' value marks the field as unused.
                        ReDim Field(.RowCount - 1)

                        Dim j As Integer = -1
                        For i As Integer = 0 To .RowCount - 1
                            j += 1
                            Field(j).bUsed = True
                            Field(j).sFldName = .Cells(i, 3).Text
                            Field(j).sWrkSht = Trim(.Cells(i, 8).Text)
                            If String.IsNullOrEmpty(Field(j).sWrkSht) Then Field(j).bUsed = False
                            Field(j).sWrkBk = Trim(.Cells(i, 9).Text)
                            If String.IsNullOrEmpty(Field(j).sWrkBk) Then Field(j).bUsed = False
                            Field(j).iFld = i
                            'convert column letter to number
                            Dim iCol As Integer = XLColHead_AlphaToNumber(.Cells(i, 4).Text)
                            ' When the column letters do not convert, the result compares equal to
                            ' Nothing, meaning 0, and the field is dropped.
                            If iCol = Nothing Then
                                Field(j).bUsed = False
                            Else
                                ' The last used column number comes from the active sheet's
                                ' UsedRange, for example 6 when the used range spans B to F. It is
                                ' not taken from the field's own sheet.
                                If iCol > MyExcel.ActiveSheet.UsedRange.Columns(MyExcel.ActiveSheet.UsedRange.Columns.Count).Column Then
                                    Field(j).bUsed = False
                                Else
                                    Field(j).Col = iCol
                                End If
                            End If
                            Field(j).RowStart = .Cells(i, 5).Value
                            If Not Field(j).RowStart > 0 Then Field(j).bUsed = False
                            'make sure row is within spreadsheet
                            If Field(j).RowStart > MyExcel.ActiveSheet.UsedRange.Rows(MyExcel.ActiveSheet.UsedRange.Rows.Count).Row Then Field(j).bUsed = False
                            Field(j).RowEnd = .Cells(i, 6).Value
                            If Not Field(j).RowEnd > 0 Then Field(j).bUsed = False
                            'make sure row is within spreadsheet
                            If Field(j).RowEnd > MyExcel.ActiveSheet.UsedRange.Rows(MyExcel.ActiveSheet.UsedRange.Rows.Count).Row Then Field(j).bUsed = False

                            If .Cells(i, 7).Value <= 0 Then Field(j).bUsed = False
                            If Field(j).bUsed Then
                                ' The range text is built only for fields that pass, and those
                                ' unused are compacted away as in the text-file case.
                                Field(j).sRange = sMakeXLRange(Field(j).Col, Field(j).RowStart, Field(j).RowEnd)
                            Else : j -= 1
                            End If
                        Next
                        If j < .RowCount - 1 Then ReDim Preserve Field(j)

                        If j < 0 Then Return False
                    End With
                    ' Field(0) must come from grid row 0, because that row is read as the amount
                    ' column. If row 0 is unusable, the check fails.
                    If Field(0).iFld <> 0 Then Return False

                Case Else
                    Return False
            End Select

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, sPROC_NAME)
            Return False
        End Try
    End Function

#End Region

End Class
