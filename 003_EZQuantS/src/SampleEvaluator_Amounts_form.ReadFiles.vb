' Loads one or more comma-separated sample files into two grids on the form: a per-item review
' detail sheet and a strata summary sheet. bRead_EZQFile_or_EZQFiles reads each file twice. The
' first pass reads the header and per-stratum lines to size the shared Strata, FileStrat and
' FieldName arrays and to set the sample-type flags in Samp_Inf. Then, after the grids are laid
' out, the second pass hands each item line to WriteDetailRow, which fills one detail row. Strata
' keeps the high-dollar stratum at index 0, every file's strata next in file order, and the total
' last, and WriteDetailRow relies on Strata(0).ReviewItems already holding the full high-dollar
' count.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports EZQuantS.Module1
Imports EZQuantS.EZQ_Common

Partial Public Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when both passes finish. It returns False when a file's second line holds
    ''' neither an [SPLAN] nor a [DATA] marker, when a file runs out of lines early, or when an
    ''' exception is thrown. NeedToSave and OKToSave are cleared before reading, and OKToSave is set
    ''' again only on success, so a failed load leaves nothing marked as saveable.
    ''' </summary>
    Friend Function bRead_EZQFile_or_EZQFiles() As Boolean
        Dim ReviewAmt As Single = 0
        EZQforms.ProcessMsg = New ProcessMsg_form      'Reading EZ-Quant file
        Try

            With EZQforms.ProcessMsg
                .btnCancel.Visible = False
                .lblMsg.Text = "Reading EZ-Quant file"
                If sEZQFile.Length > 1 Then .lblMsg.Text = "Reading EZ-Quant files"
                .prgMsg.Minimum = 0
                .Visible = True
            End With
            ' Amount decimal places start at 0 and become 2 once any stratum line is read.
            ' WriteDetailRow then raises the value to the most decimals found in any amount, and
            ' the final value goes to FieldType_Number and Samp_Inf.DecimalPlaces.
            Dim iDpAmt As Integer = 0
            Dim FieldType_Number As New NumberCellType
            Dim FieldType_Number0 As New NumberCellType
            Dim FieldType_Text As New TextCellType
            Dim FieldType_Text_Wrap As New TextCellType
            FieldType_Number.ShowSeparator = True
            FieldType_Number.DecimalPlaces = iDpAmt
            FieldType_Number.FixedPoint = True
            FieldType_Number.MaximumValue = 999999999999999
            FieldType_Number0.ShowSeparator = True
            FieldType_Number0.DecimalPlaces = 0
            FieldType_Text.Multiline = False
            FieldType_Text_Wrap.WordWrap = True

            ProcFlags.NeedToSave = False
            ProcFlags.OKToSave = False

            Dim RowCnt As Integer = 0
            Dim HiDlrRowCnt As Integer = 0
            Dim AmtCol As Integer = 0
            Dim StrataCtr As Integer = 0

            Dim MaxDescCnt As Integer = 0
            ' FileStrat has one slot per file. Strata starts with only the high-dollar slot at
            ' index 0 and grows by one for each stratum line read, across all files.
            ReDim FileStrat(sEZQFile.Length - 1)
            ReDim Strata(0)
            ' Running totals over every file, stored as the last Strata entry once all headers are
            ' read.
            Dim Universe As New Strat
            For iFile As Integer = 0 To sEZQFile.Length - 1

                Dim filename As String = sEZQFile(iFile)
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)
                    MyReader.SetDelimiters(",")
                    MyReader.HasFieldsEnclosedInQuotes = True
                    ' The first line gives the file format and the second must hold a section
                    ' marker. An [SPLAN] section is parsed only for a single-file load or for the
                    ' file matching Samp_Inf.sPlanFile; every other file skips ahead to its [DATA]
                    ' line.
                    Dim FileFormat As String = MyReader.ReadLine.ToUpper
                    Dim LastLine_Read As String = MyReader.ReadLine.ToUpper
                    If LastLine_Read.ToUpper.IndexOf("[SPLAN]") >= 0 Then
                        If sEZQFile.Length = 1 Or filename = Samp_Inf.sPlanFile Then
                            SPlan_ReadSettingsFromFile(MyReader)
                            If MyReader.EndOfData Then Return False
                        Else
                            Do While Not MyReader.EndOfData
                                If StripBracketingQuotes(MyReader.ReadLine.ToUpper) = "[DATA]" Then Exit Do
                            Loop
                        End If
                    ElseIf LastLine_Read.ToUpper.IndexOf("[DATA]") < 0 Then
                        Return False
                    End If

                    ' The first data line holds the high-dollar item count, the stratum count and
                    ' the description-field count, in that order.
                    Dim AllFields() As String = MyReader.ReadFields()
                    With FileStrat(iFile)
                        .FileFormat = DataFormat(FileFormat, filename)
                        .HiDlrNum = StringToInt(AllFields(0))
                        .StratNum = StringToInt(AllFields(1))
                        .DescCnt = StringToInt(AllFields(2))
                        .HitIncl = True
                        .RecIncl = True
                        ' Every high-dollar item is reviewed, so its count goes into both Items
                        ' and ReviewItems, for Strata(0) and for the universe.
                        Strata(0).Items += .HiDlrNum
                        Strata(0).ReviewItems += .HiDlrNum
                        Universe.ReviewItems += .HiDlrNum
                        Universe.Items += .HiDlrNum

                        ' DescCnt counts the two amount fields that follow the descriptions, which
                        ' is why WriteDetailRow later receives DescCnt - 2. MaxDescCnt keeps the
                        ' widest file so that the detail grid has room for every file.
                        GetDescFieldNames(MyReader, FileStrat(iFile).FileFormat, FieldName, .DescCnt)
                        MaxDescCnt = Math.Max(.DescCnt, MaxDescCnt)
                        ' Each stratum line gives the selection type, review items, universe items
                        ' and total absolute amount. StrataCtr numbers strata globally, so a
                        ' second file's first stratum follows the first file's last stratum.
                        For x As Integer = 1 To FileStrat(iFile).StratNum
                            StrataCtr += 1
                            ReDim Preserve Strata(StrataCtr)
                            AllFields = MyReader.ReadFields()
                            With Strata(StrataCtr)
                                .FileIndex = iFile
                                ' A stratum counts as dollar-unit when its selection type contains
                                ' D/U; any other text counts as physical-unit.
                                .bDus = AllFields(0).ToUpper.IndexOf("D/U") >= 0
                                .SelType = AllFields(0).ToUpper
                                .ReviewItems = StringToInt(AllFields(1))
                                .Items = StringToInt(AllFields(2))
                                .TotAmount_Abs = StringToDouble(AllFields(3))
                                iDpAmt = 2
                                With Samp_Inf
                                    'Determining .bDusSngl, .bDUSmult, .bPusOnly and .bMixed of the entire files.
                                    If iFile = 0 And x = 1 Then
                                        .bDUSsngl = Strata(StrataCtr).bDus
                                        .bDUSmult = False
                                        .bPusOnly = Strata(StrataCtr).bDus = False
                                        .bMixed = False
                                    Else
                                        ' The flags always end with exactly one of bDUSsngl,
                                        ' bDUSmult, bPusOnly or bMixed set. For example, D/U then
                                        ' D/U moves bDUSsngl to bDUSmult, PUS then D/U turns
                                        ' bPusOnly into bMixed, and D/U then PUS turns bDUSsngl
                                        ' into bMixed. Once bMixed is set, the other three are
                                        ' cleared and no later stratum changes any of them.
                                        If Not .bMixed Then
                                            If Strata(StrataCtr).bDus Then
                                                .bMixed = .bPusOnly
                                                If .bDUSsngl Then
                                                    .bDUSmult = True
                                                    .bDUSsngl = False
                                                End If
                                            Else
                                                .bMixed = .bDUSsngl Or .bDUSmult
                                            End If
                                            If .bMixed Then
                                                .bDUSmult = False
                                                .bDUSsngl = False
                                                .bPusOnly = False
                                            End If
                                        End If
                                    End If
                                End With
                                ' At this point the universe's absolute amount holds only stratum
                                ' header amounts. The high-dollar amounts are summed from item
                                ' lines in the second pass and added afterwards.
                                Universe.ReviewItems += .ReviewItems
                                Universe.Items += .Items
                                Universe.TotAmount_Abs += .TotAmount_Abs
                            End With
                        Next
                        ' Records where the item lines begin, so that the second pass can skip
                        ' back to this point after reopening the file.
                        .ItemDetailStart = MyReader.LineNumber
                    End With
                End Using
            Next iFile
            ' Strata now runs as follows: index 0 is high dollar, 1..StrataCtr are the ordinary
            ' strata, and StrataCtr + 1 is the total.
            ReDim Preserve Strata(StrataCtr + 1)
            Strata(StrataCtr + 1) = Universe
            Samp_Inf.bMultiFile = sEZQFile.Length > 1
            If Samp_Inf.bMultiFile Then
                ' Files may name their descriptions differently, so a multi-file load uses generic
                ' headers sized to the widest file.
                ReDim FieldName(MaxDescCnt - 1)
                For iField As Integer = 0 To MaxDescCnt - 1
                    FieldName(iField) = "Description " & (iField + 1).ToString
                Next iField
            End If
            ' The bar advances once per review item, and the total's ReviewItems counts
            ' high-dollar and sampled items alike.
            EZQforms.ProcessMsg.prgMsg.Maximum = Strata(StrataCtr + 1).ReviewItems
            EZQforms.ProcessMsg.prgMsg.Value = 0

            With spdReviewItemsDetail_Sheet1
                .RowCount = 0
                .ColumnCount = 0
                .ColumnHeaderRowCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 1
                .RowHeaderColumnCount = 1


                ' Example with 5 description fields: columns 0-3 are core, 4-6 are descriptions, 7
                ' and 8 are the two amounts, 9 is the dollar hit and 10 is the record number,
                ' giving 11 columns.
                .ColumnCount = 4 + MaxDescCnt + 2 'Core columns plus 2 "free" columns
                .RowCount = Strata(StrataCtr + 1).ReviewItems
                ApplySpreadTemplate_General(spdReviewItemsDetail, spdReviewItemsDetail_Sheet1)

                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Info_Back
                    .CellType = FieldType_Text
                    .Locked = True
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With

                With .ColumnHeader.Cells(0, 0, .ColumnHeader.RowCount - 1, .ColumnCount - 1)
                    .CellType = FieldType_Text_Wrap
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                End With

                spdReviewItemsDetail_Sheet1.RowHeaderAutoText = HeaderAutoText.Numbers
                With .RowHeader.Cells(0, 0, .RowCount - 1, .RowHeader.ColumnCount - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
                .RowHeader.Columns(0).Width = 50
                .RowHeader.Columns(0).Resizable = True

                With .Cells(0, 0, .RowCount - 1, 3)
                    .CellType = FieldType_Text
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Center
                    .BackColor = EZQ_Color.Hdr_Back
                End With

                Dim ColNum As Integer = -1
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Stratum ID"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "File ID"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Sample Method"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Review Item in Stratum"
                ' The header loop labels one column per FieldName entry, so it assumes FieldName
                ' holds MaxDescCnt names to match the column count set above.
                For iField As Integer = 0 To FieldName.Length - 1
                    ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = FieldName(iField)
                Next iField

                ' The last two field-name columns hold the amounts, so AmtCol is the first of
                ' them, and both become editable number cells.
                AmtCol = ColNum - 1
                With .Cells(0, AmtCol, .RowCount - 1, ColNum)
                    .Locked = False
                    .CellType = FieldType_Number
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With

                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Dollar Hit (Optional)"
                With .Cells(0, ColNum, .RowCount - 1, ColNum)
                    .CellType = FieldType_Number
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With

                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Record Number (Optional)"
                With .Cells(0, ColNum, .RowCount - 1, ColNum)
                    .CellType = FieldType_Number0
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
            End With

            ' HiDollarItemsSampled counts strata across all files and so indexes Strata(1..) in
            ' first-pass order. RowsWrittenSoFar counts high-dollar rows, and ItemsWrittenSoFar
            ' counts sampled rows.
            Dim HiDollarItemsSampled As Integer = 0
            Dim RowsWrittenSoFar As Integer = 0
            Dim ItemsWrittenSoFar As Integer = 0
            For ProcessingFile As Integer = 0 To sEZQFile.Length - 1
                Dim filename As String = sEZQFile(ProcessingFile)
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)
                    With MyReader
                        .SetDelimiters(",")
                        .HasFieldsEnclosedInQuotes = True
                        ' Reads lines until the parser reaches the ItemDetailStart recorded in the
                        ' first pass. A file that ends before that point fails the load.
                        Do
                            If .EndOfData Then Return False
                            .ReadLine()
                        Loop While .LineNumber < FileStrat(ProcessingFile).ItemDetailStart
                    End With
                    ' Step 0 writes the file's high-dollar items. Each stratum's reviewed items
                    ' then follow in stratum order, matching the order of the item lines in the
                    ' file.
                    For StrataInFile As Integer = 0 To FileStrat(ProcessingFile).StratNum
                        If StrataInFile = 0 Then   'First read the hi-$ items
                            For iItem As Integer = 1 To +FileStrat(ProcessingFile).HiDlrNum
                                Dim AllFields() As String = MyReader.ReadFields()
                                ' High-dollar rows fill the top of the grid in file order. Sampled
                                ' rows start at Strata(0).ReviewItems, which is already the total
                                ' over all files. For example, with 2 and 3 high-dollar items in
                                ' two files, the first sampled row is row 5, even though file 2's
                                ' high-dollar rows are written after file 1's strata.
                                WriteDetailRow(spdReviewItemsDetail_Sheet1, AllFields, RowsWrittenSoFar, StrataInFile, StrataInFile, ProcessingFile, iItem, RowsWrittenSoFar, ItemsWrittenSoFar, FileStrat(ProcessingFile).DescCnt - 2, AmtCol, iDpAmt, ReviewAmt)
                                ' The stratum header lines carry no high-dollar amounts, so the
                                ' absolute and net totals of Strata(0) are built here from each
                                ' item's amount cell.
                                Dim HiDlrAmt As Double = CDbl(spdReviewItemsDetail_Sheet1.Cells(RowsWrittenSoFar, AmtCol).Value)
                                RowsWrittenSoFar += 1
                                Strata(0).TotAmount_Abs += Math.Abs(HiDlrAmt)
                                Strata(0).TotAmount_Net += HiDlrAmt
                                EZQforms.ProcessMsg.prgMsg.Value += 1
                            Next iItem
                        Else
                            HiDollarItemsSampled += 1 'Then select the sampled items by file, stratum, and item
                            For iItem As Integer = 1 To Strata(HiDollarItemsSampled).ReviewItems
                                Dim AllFields() As String = MyReader.ReadFields()
                                WriteDetailRow(spdReviewItemsDetail_Sheet1, AllFields, ItemsWrittenSoFar + Strata(0).ReviewItems, StrataInFile, HiDollarItemsSampled, ProcessingFile, iItem, RowsWrittenSoFar, ItemsWrittenSoFar, FileStrat(ProcessingFile).DescCnt - 2, AmtCol, iDpAmt)
                                ItemsWrittenSoFar += 1
                                EZQforms.ProcessMsg.prgMsg.Value += 1
                            Next iItem
                        End If
                    Next StrataInFile
                End Using
            Next ProcessingFile
            ' Adds the high-dollar amounts to the total row, which until now held only stratum
            ' header amounts.
            Strata(StrataCtr + 1).TotAmount_Abs += Strata(0).TotAmount_Abs
            Strata(StrataCtr + 1).TotAmount_Net += Strata(0).TotAmount_Net

            ' Applied only after every amount has been written, since WriteDetailRow may have
            ' raised iDpAmt on any row.
            FieldType_Number.DecimalPlaces = iDpAmt

            With spdReviewItemsDetail_Sheet1
                .SetActiveCell(0, AmtCol)
                spdReviewItemsDetail.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
                'Handling multiple files       VISIBLE /In-Visible
                .Columns(1).Visible = Samp_Inf.bMultiFile    'Hide/show FileID Column based on whether or not Multi-file.
                .Columns(2).Visible = Samp_Inf.bMixed        'Hide/show Sample Strategy Column based on whether or not the sample is Mixed.
                .Columns(.ColumnCount - 2).Visible = Not Samp_Inf.bPusOnly 'Hide/show dlr/u amount Column based on whether or not it is a PPS-only sample.

            End With
            ApplySpreadTemplate_Detail()
            SizeRowsAndCols(spdReviewItemsDetail_Sheet1, True, 1.1F, 1.1F)

            chkIncludeHiDlrStratum.Checked = (Strata(0).Items > 0)
            ' Excludes the high-dollar row and the total row; an all-high-dollar sample has none.
            UpDown_NumberOfStrata.Minimum = 0
            UpDown_NumberOfStrata.Value = CInt(Strata.Length - 2)

            With spdStrataDefinitions_Sheet1
                .RowCount = 0
                .ColumnCount = 0
                .ColumnHeaderRowCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 1
                .RowHeaderColumnCount = 1
                .ColumnCount = 5
                ' One row per Strata entry: high dollar, then each stratum, then the total.
                .RowCount = Strata.Length
                ApplySpreadTemplate_General(spdStrataDefinitions, spdStrataDefinitions_Sheet1)
                With .SheetCorner.Cells(0, 0)
                    .CellType = FieldType_Text
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                    .Text = "Stratum"
                End With

                With .ColumnHeader.Cells(0, 0, .ColumnHeader.RowCount - 1, .ColumnCount - 1)
                    .CellType = FieldType_Text_Wrap
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                End With

                spdStrataDefinitions_Sheet1.RowHeaderAutoText = HeaderAutoText.Blank
                With .RowHeader.Cells(0, 0, .RowCount - 1, .RowHeader.ColumnCount - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
                .RowHeader.Columns(0).Width = 80
                .RowHeader.Columns(0).Resizable = True

                With .Cells(0, 0, .RowCount - 1, 1)
                    .CellType = FieldType_Text
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Center
                    .BackColor = EZQ_Color.Hdr_Back
                End With

                Dim ColNum As Integer = -1
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "File ID"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Sample Method"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Review Items in Stratum"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Universe Items in Stratum"
                ColNum += 1 : .ColumnHeader.Cells(0, ColNum).Text = "Total Stratum Universe Absolute Amounts"
                .RowHeader.Cells(.RowCount - 1, 0).Text = "Total"

                Dim RowNum As Integer = -1
                ' Only the ordinary stratum rows get a numeric header, file ID and method; the
                ' high-dollar and total rows show counts and amounts only. The header number is
                ' the global Strata index, whereas the detail grid's Stratum ID restarts at 1
                ' within each file.
                For iStratum As Integer = 0 To Strata.Length - 1
                    RowNum += 1
                    If iStratum = 0 Then 'High Dollars
                        .RowHeader.Cells(RowNum, 0).Text = "High $"
                    Else
                        If iStratum > 0 And iStratum < Strata.Length - 1 Then
                            .RowHeader.Cells(RowNum, 0).Text = iStratum.ToString
                            .Cells(RowNum, 0).Text = (Strata(iStratum).FileIndex + 1).ToString
                            If Strata(iStratum).bDus Then
                                .Cells(RowNum, 1).Text = "dlr/u"
                            Else
                                .Cells(RowNum, 1).Text = "phy/u"
                            End If
                        End If
                    End If
                    .Cells(RowNum, 2).CellType = FieldType_Number0
                    .Cells(RowNum, 2).Value = Strata(iStratum).ReviewItems
                    .Cells(RowNum, 3).CellType = FieldType_Number0
                    .Cells(RowNum, 3).Value = CType(Strata(iStratum).Items, Int64)
                    .Cells(RowNum, 4).CellType = FieldType_Number
                    .Cells(RowNum, 4).Value = CType(Strata(iStratum).TotAmount_Abs, Double)
                Next iStratum

            End With

            With spdStrataDefinitions_Sheet1
                .Rows(0).Visible = Strata(0).ReviewItems > 0  'provided there are high-dollar review items, the high-dollar strata will be visible.
                ' Because Strata.Length is StrataCtr + 2, the total row is shown only when there
                ' are at least two ordinary strata.
                .Rows(.RowCount - 1).Visible = Strata.Length > (3)
                .Columns(0).Visible = Samp_Inf.bMultiFile   'Hide/show FileID Column based on whether or not Multi-file
                .Columns(1).Visible = Samp_Inf.bMixed       'Hide/show Sample Strategy Column based on whether or not the sample is Mixed
            End With
            ApplySpreadTemplate_StrataDefinitions()
            SizeRowsAndCols(spdStrataDefinitions_Sheet1, True, 1.1F, 1.1F)
            With spdStrataDefinitions_Sheet1
                ' Locks the total row's review-item, universe-item and amount cells and gives them
                ' the header colour.
                With .Cells(.RowCount - 1, .ColumnCount - 3, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Hdr_Back
                    .Locked = True
                End With
            End With

            ' The strata layout now comes from the loaded files, so the controls that set the
            ' stratum count and high-dollar inclusion are disabled.
            chkIncludeHiDlrStratum.Enabled = False
            UpDown_NumberOfStrata.Enabled = False
            lblNumOfStrata.Enabled = False
            lblTab1_2.Visible = False

            ProcFlags.OKToSave = True
            Samp_Inf.DecimalPlaces = iDpAmt
            Return True
        Catch ex As Exception
            Dim ErrorMessage As String = ex.Message
            Dim nError As Integer = Err.Number
            Display_Error(ErrorMessage, nError, "bRead_EZQFile_or_EZQFiles")
            Return False
        Finally
            If FormExists(EZQforms.ProcessMsg) Then EZQforms.ProcessMsg.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes one parsed item line into the detail sheet and raises iDpAmt to the most decimals
    ''' seen so far. Field_In(0) is the record number and Field_In(1..DescCnt) are the descriptions,
    ''' followed by the amount, the second amount and, for dollar-unit strata, an optional dollar
    ''' hit. The target row is recomputed from the counters rather than taken from SheetRow. Errors
    ''' are displayed and swallowed, so the caller moves on to the next item.
    ''' </summary>
    Private Sub WriteDetailRow(ByRef FPSheet As SheetView, ByRef Field_In As String(), ByVal SheetRow As Integer, ByVal StratumInFile As Integer, ByVal SmpStrataID_New As Integer, ByVal FileID As Integer, ByVal Item As Integer, ByVal HiDollarItemsWritten As Integer, ByVal SampleItemsWritten As Integer, ByVal DescCnt As Integer, ByVal AmtCol As Integer, ByRef iDpAmt As Integer, Optional ByRef ReviewAmt As Single = 0)
        Try
            Dim ColNum As Integer = 0
            With FPSheet
                ' High-dollar rows show the running count across all files in column 3 and leave
                ' the method column blank. Sampled rows show the per-file stratum number and the
                ' item's position within its stratum.
                If StratumInFile = 0 Then 'Stratum 0 is the entire-file high-dollar stratum.
                    SheetRow = HiDollarItemsWritten
                    .Cells(SheetRow, 0).Text = "High $"
                    .Cells(SheetRow, 1).Text = (FileID + 1).ToString
                    .Cells(SheetRow, 3).Text = (HiDollarItemsWritten + 1).ToString
                Else
                    SheetRow = SampleItemsWritten + Strata(0).ReviewItems
                    .Cells(SheetRow, 0).Text = StratumInFile.ToString
                    .Cells(SheetRow, 1).Text = (FileID + 1).ToString
                    ' SmpStrataID_New is the global Strata index, so the method label comes from
                    ' that stratum's own D/U test.
                    If Strata(SmpStrataID_New).bDus Then
                        .Cells(SheetRow, 2).Text = "dlr/u"
                    Else
                        .Cells(SheetRow, 2).Text = "phy/u"
                    End If
                    .Cells(SheetRow, 3).Text = Item.ToString
                End If
                ColNum = 3
                Dim FieldStart As Integer = 0
                ' Files with fewer descriptions than the widest file leave the remaining
                ' description columns blank, because the amounts always go to AmtCol.
                For iField As Integer = 0 To DescCnt - 1
                    ColNum += 1
                    FieldStart += 1
                    .Cells(SheetRow, ColNum).Text = Field_In(FieldStart)
                Next iField
                ColNum = AmtCol
                FieldStart += 1
                ' ReviewAmt is returned to the caller. The grid cell keeps the full amount, which
                ' the caller uses for the high-dollar totals.
                ReviewAmt = StringToSingle(Field_In(FieldStart))
                .Cells(SheetRow, ColNum).Value = StringToDouble(Field_In(FieldStart))
                ' The decimal count is taken from the text of the stored Double, not from the raw
                ' field text.
                iDpAmt = Math.Max(iDpAmt, iDigits_RightOfDec(.Cells(SheetRow, ColNum).Value.ToString))

                ColNum += 1 : FieldStart += 1
                .Cells(SheetRow, ColNum).Value = StringToDouble(Field_In(FieldStart))
                iDpAmt = Math.Max(iDpAmt, iDigits_RightOfDec(.Cells(SheetRow, ColNum).Value.ToString))

                ' The dollar hit is read only for dollar-unit strata and only when another field
                ' follows the second amount. A zero or negative value leaves the cell empty.
                ColNum += 1 'If there is an econd dollar field, display it here. Imported dlr/physical standardizes to a dlr/u so no second $ field is imported.
                If Strata(SmpStrataID_New).bDus And FieldStart < Field_In.Length - 1 Then
                    FieldStart += 1
                    Dim Amt2 As Single = StringToSingle(Field_In(FieldStart))
                    If Amt2 > 0 Then .Cells(SheetRow, ColNum).Value = Amt2
                End If

                ColNum += 1
                ' Field_In(0) is shown as the record number only when it parses to a positive
                ' value.
                Dim iItem As Long = StringToLong(Field_In(0))
                If iItem > 0 Then .Cells(SheetRow, ColNum).Value = iItem

            End With
        Catch ex As Exception
            Dim ErrorMessage As String = ex.Message
            Dim nError As Integer = Err.Number
            Display_Error(ErrorMessage, nError, "WriteDetailRow")
        End Try
    End Sub

End Class
