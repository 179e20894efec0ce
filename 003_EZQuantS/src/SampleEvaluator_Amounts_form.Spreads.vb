' Reads the strata definitions sheet and the review-items detail sheet into the form's Strata and
' SplItem arrays, checks both sheets, and writes everything to a sampling file of quoted,
' comma-separated fields. Strata has a fixed layout: slot 0 holds the high-dollar stratum, slots 1
' to numStrata hold the sampling strata, and the last slot holds running totals.
' Save_EZQ_Sampling_File uses that totals slot to decide whether strata have been read, so
' ReadStrataDefsFromSpread must run before a save can write anything. One shared context-menu
' object is rebound to whichever sheet has focus and is replaced when that sheet loses focus, and
' edits to the detail sheet mark the data as unsaved.
Partial Public Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    Private Function ReadStrataDefsFromSpread(ByRef FPSheet As FarPoint.Win.Spread.SheetView) As Boolean

        ' Dropping all earlier strata here means a failed read leaves only a partly rebuilt array,
        ' never stale data.
        ReDim Strata(0)

        Try
            'Get header data and strata definition data

            Dim bIncludeHiDlrs As Boolean = chkIncludeHiDlrStratum.Checked
            Dim numStrata As Integer
            Dim I As Integer
            With FPSheet
                ' Rows 1 through numStrata hold the strata; row 0 is header data. numStrata is the
                ' number of sampling strata, which a file's total row or a new evaluation's strata
                ' count sets.
                numStrata = CInt(UpDown_NumberOfStrata.Value)
                ' The high-dollar review count comes from the header row at column ColumnCount-3
                ' and is taken only when that cell has text; otherwise slot 0 keeps a zero count.
                If .Cells(0, .ColumnCount - 3).Text <> String.Empty Then Strata(0).ReviewItems = .Cells(0, .ColumnCount - 3).Value
                Strata(0).Items = Strata(0).ReviewItems     ' every high dollar item is reviewed
                ' Grows the array to numStrata+2 slots while keeping slot 0. For example,
                ' numStrata = 2 gives slots 0..3, and slot 3 is the totals slot.
                ReDim Preserve Strata(numStrata + 1)
                ' The totals start from the high-dollar counts and then gain each stratum in the
                ' loop below. For example, 5 high-dollar items plus strata of 30/400 and 20/300
                ' give totals of 55 review items and 705 items. The amount total starts at zero,
                ' so it sums only the strata rows.
                Strata(numStrata + 1).Items = Strata(0).Items
                Strata(numStrata + 1).ReviewItems = Strata(0).ReviewItems
                Strata(numStrata + 1).TotAmount_Abs = 0
                Strata(numStrata + 1).TotAmount_Net = 0
                Strata(numStrata + 1).bDus = Not Samp_Inf.bPusOnly

                ' iApp3 is 2 for a single stratum and 1 otherwise.
                If numStrata = 1 Then
                    SPlan.iApp3 = 2
                Else
                    SPlan.iApp3 = 1
                End If

                For I = 1 To numStrata 'skip over header data
                    If .Columns(0).Visible Then
                        ' The file number in column 0 is one-based on the sheet and stored
                        ' zero-based, so "2" becomes 1. When the column is hidden, every stratum
                        ' points at the first file.
                        Strata(I).FileIndex = StringToInt(.Cells(I, 0).Text) - 1
                    Else
                        Strata(I).FileIndex = 0
                    End If
                    If .Cells(I, 1).Text <> String.Empty Then
                        ' The row counts as dollar-unit when its text contains "dlr/u" in any
                        ' case; a new evaluation leaves the method blank and takes the sample type.
                        Strata(I).bDus = .Cells(I, 1).Text.ToLower.IndexOf("dlr/u") >= 0
                    Else
                        ' A blank method cell falls back to the single dollar-unit flag of the
                        ' sample.
                        Strata(I).bDus = Samp_Inf.bDUSsngl
                    End If
                    ' Columns 2, 3 and 4 hold review items, universe items and total absolute
                    ' amount. A cell that cannot convert throws, and the method then reports the
                    ' error and returns False.
                    Strata(I).ReviewItems = .Cells(I, 2).Value
                    Strata(I).Items = .Cells(I, 3).Value
                    Strata(I).TotAmount_Abs = .Cells(I, 4).Value
                    Strata(numStrata + 1).ReviewItems += Strata(I).ReviewItems
                    Strata(numStrata + 1).Items += Strata(I).Items
                    Strata(numStrata + 1).TotAmount_Abs += Strata(I).TotAmount_Abs
                Next
            End With

            Return True

        Catch ex As Exception
            ' The error is shown to the user. The caller gets False and must not rely on Strata,
            ' which may be only partly filled.
            Display_Error(ex.Message, Err.Number, "ReadStrataDefsFromSpread")
            Return False
        End Try

    End Function

    Private Function ReadDetailDataFromSpread(ByRef FPSheet As FarPoint.Win.Spread.SheetView) As Boolean

        Try
            'set up to calc totals
            With FPSheet
                ' Row count is the last row holding data plus one, so blank rows at the end are
                ' ignored, while blank rows in the middle still get items.
                Dim TotalItems As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
                ReDim SplItem(TotalItems - 1)
                ' The review amount and questioned amount are always the fourth and third columns
                ' from the right, whatever number of description columns comes before them.
                Dim Ct_RvAmt As Integer = .ColumnCount - 4
                Dim Ct_QAmt As Integer = .ColumnCount - 3
                Dim MaxDigits_Rv As Integer = 0
                Dim MaxDigits_Qs As Integer = 0
                Dim I As Integer
                For I = 0 To TotalItems - 1
                    If .Columns(1).Visible Then
                        ' Column 1 holds the one-based file number. It is stored zero-based, or as
                        ' 0 when the column is hidden, the same way as for strata.
                        SplItem(I).FileIndex = StringToInt(.Cells(I, 1).Text) - 1
                    Else
                        SplItem(I).FileIndex = 0
                    End If
                    SplItem(I).RvAmt = .Cells(I, Ct_RvAmt).Value
                    SplItem(I).QAmt = .Cells(I, Ct_QAmt).Value

                    ' Tracks the largest count of digits after the decimal point in the text of
                    ' each amount column.
                    MaxDigits_Rv = Math.Max(MaxDigits_Rv, iDigits_RightOfDec(.Cells(I, Ct_RvAmt).Text))
                    MaxDigits_Qs = Math.Max(MaxDigits_Qs, iDigits_RightOfDec(.Cells(I, Ct_QAmt).Text))
                Next
                ' Both columns share one precision, and the sample's DecimalPlaces can only rise
                ' here. For example, texts "12.5" and "3.125" give 3, which replaces a stored 2
                ' but not a stored 4.
                MaxDigits_Rv = Math.Max(MaxDigits_Rv, MaxDigits_Qs)
                Samp_Inf.DecimalPlaces = Math.Max(MaxDigits_Rv, Samp_Inf.DecimalPlaces)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ReadDetailDataFromSpread")
            Return False
        End Try

    End Function

    Private Function bMethodShow() As Boolean
        ' True only when the sample is neither physical-unit only nor single dollar-unit.
        Return Not Samp_Inf.bPusOnly And Not Samp_Inf.bDUSsngl
    End Function

    Private Sub ApplySpreadTemplate_StrataDefinitions()

        ' The shared template is applied first so the colors and locks below override it.
        ApplySpreadTemplate_General(spdStrataDefinitions, spdStrataDefinitions_Sheet1)

        With spdStrataDefinitions_Sheet1

            .Columns(0).BackColor = EZQ_Color.Hdr_Back
            .Columns(1).BackColor = EZQ_Color.Hdr_Back

            ' The last two header-row cells are unlocked so they stay editable after the template
            ' is applied.
            .Cells(0, .ColumnCount - 2, 0, .ColumnCount - 1).BackColor = EZQ_Color.Hdr_Back
            .Cells(0, .ColumnCount - 2, 0, .ColumnCount - 1).Locked = False

        End With

    End Sub

    Private Sub ApplySpreadTemplate_Detail()

        ApplySpreadTemplate_General(spdReviewItemsDetail, spdReviewItemsDetail_Sheet1)

        With spdReviewItemsDetail_Sheet1

            ' The first four detail columns get the header color. The entered amounts are the
            ' fourth- and third-from-last columns, which ReadDetailDataFromSpread and the save
            ' routine read.
            .Columns(0).BackColor = EZQ_Color.Hdr_Back
            .Columns(1).BackColor = EZQ_Color.Hdr_Back
            .Columns(2).BackColor = EZQ_Color.Hdr_Back
            .Columns(3).BackColor = EZQ_Color.Hdr_Back

            .Columns(.ColumnCount - 4).Font = EZQ_Font.InputFontBold
            .Columns(.ColumnCount - 3).ForeColor = EZQ_Color.Input_Fore_Special
            .Columns(.ColumnCount - 3).Font = EZQ_Font.InputFontBold

        End With

    End Sub

    Private Sub GetDescFieldNames(ByRef InFile As Microsoft.VisualBasic.FileIO.TextFieldParser, _
                                    ByVal FileFormat As Integer, _
                                    ByRef FieldName() As String, ByRef DescCnt As Integer)

        ' FieldName is sized to the expected description count, with at least one slot so the
        ' array exists even when DescCnt is zero.
        If DescCnt > 0 Then
            ReDim FieldName(DescCnt - 1)
        Else
            ReDim FieldName(0)
        End If
        Dim K As Integer = 0
        ' The first line of fields is always read, even for format 1, where it is then left
        ' unused.
        Dim tempArray As String() = InFile.ReadFields
        If FileFormat < 3 Then

            ' For formats below 3, a zero count becomes one so the definition column still gets a
            ' name.
            If DescCnt = 0 Then DescCnt = DescCnt + 1 'add definition column

            If Not FileFormat = 1 Then
                For I As Integer = 0 To DescCnt - 1
                    ' When a line runs out of fields before DescCnt names are collected, the next
                    ' line is read and consumption starts again at its first field, so names may
                    ' span several lines.
                    If K > tempArray.Count - 1 Then
                        tempArray = InFile.ReadFields
                        K = 0
                    End If
                    FieldName(I) = tempArray(K)
                    K += 1
                Next I
            End If

            ' Two fixed names are added after the description names and DescCnt grows to match,
            ' which the caller sees through ByRef. For example, DescCnt 3 in format 2 gives five
            ' names ending with the two amount names.
            DescCnt = DescCnt + 2
            ReDim Preserve FieldName(DescCnt - 1)
            FieldName(DescCnt - 2) = "Reviewed Amount"
            FieldName(DescCnt - 1) = "Questioned Amount"
        Else
            ' Format 3 and above reads exactly DescCnt names and adds no amount names, so with
            ' DescCnt zero the single slot stays unset.
            For I As Integer = 0 To DescCnt - 1
                If K > tempArray.Count - 1 Then
                    tempArray = InFile.ReadFields
                    K = 0
                End If
                FieldName(I) = tempArray(K)
                K += 1
            Next I
        End If

    End Sub

    Private Function ChkStrataData(ByRef FPSheet As FarPoint.Win.Spread.SheetView) As Boolean

        Dim bDataOk As Boolean = True
        Dim sMsg As String = String.Empty
        Dim FullMsg As String
        Dim ProblemRow As Integer
        Dim ColHasError As Integer
        Dim C As Integer = 0

        Try
            'check strat definition data
            With FPSheet

                ' C numbers only visible rows, so the message gives the row number the user sees
                ' rather than the sheet index.
                For ProblemRow = 0 To .RowCount - 1
                    If .Rows(ProblemRow).Visible Then
                        FullMsg = .RowHeader.Cells(ProblemRow, 0).Text
                        C += 1
                        sMsg = "Problem with data in row " & C.ToString & vbCrLf & vbLf
                        Dim ProblemCol As Integer = 0
                        For ColHasError = 0 To .ColumnCount - 1
                            If Not .Columns(ColHasError).Visible Then Continue For
                            ProblemCol += 1
                            ' Columns 0 and 1 hold definition text and are not checked. ProblemCol
                            ' still counts them, so the reported column number matches the visible
                            ' position.
                            If ColHasError > 1 Then 'skip over definition text 
                                If Not IsNumeric(.Cells(ProblemRow, ColHasError).Value) Then
                                    ' Rows whose header contains "high" may leave the columns
                                    ' after ColumnCount-3 non-numeric or blank. These cells then
                                    ' skip all further checks, including the greater-than-zero
                                    ' check.
                                    If FullMsg.ToLower.IndexOf("high") >= 0 And ColHasError > .ColumnCount - 3 Then Continue For
                                    sMsg = sMsg & "Column " & ProblemCol.ToString
                                    If .Cells(ProblemRow, ColHasError).Text.Trim = String.Empty Then
                                        sMsg = sMsg & " is blank."
                                    Else
                                        sMsg = sMsg & " contains non-numeric characters."
                                    End If
                                    bDataOk = False
                                    Exit For
                                End If
                                ' Zero and negative values are rejected, so every checked numeric
                                ' cell must be positive.
                                If .Cells(ProblemRow, ColHasError).Value <= 0 Then
                                    sMsg = sMsg & "Column " & ProblemCol.ToString & " value must be greater than zero."
                                    bDataOk = False
                                    Exit For
                                End If
                                ' At ColumnCount-2 the cell must not be smaller than the cell to
                                ' its left.
                                If ColHasError = .ColumnCount - 2 Then
                                    If .Cells(ProblemRow, (ColHasError - 1)).Value > .Cells(ProblemRow, ColHasError).Value Then
                                        sMsg = sMsg & "Review items cannot exceed universe items."
                                        bDataOk = False
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        ' The first failure ends both loops. Exit For keeps ProblemRow and
                        ' ColHasError on the failing cell, which SetActiveCell below depends on.
                        If Not bDataOk Then Exit For
                    End If
                Next


                If Not bDataOk Then
                    ' The cursor is moved to the bad cell before the message is shown, so the user
                    ' lands on it after closing the dialog.
                    .SetActiveCell(ProblemRow, ColHasError)
                    Display_Dialog(sMsg, "", "/O")
                End If

            End With

            Return bDataOk

        Catch ex As Exception
            bDataOk = False
            Display_Error(ex.Message, Err.Number, "ChkStrataData")
            Return bDataOk
        End Try

    End Function

    Private Function ChkDetailData(ByRef FPSheet As FarPoint.Win.Spread.SheetView) As Boolean

        Dim bDataOk As Boolean = True
        Dim sMsg As String = String.Empty
        Dim FullMsg As String
        Dim ProblemRow As Integer
        Dim ColHasError As Integer
        Dim C As Integer = 0

        Try

            'check data detail
            With FPSheet

                For ProblemRow = 0 To .RowCount - 1
                    If .Rows(ProblemRow).Visible Then
                        FullMsg = .RowHeader.Cells(ProblemRow, 0).Text
                        C += 1
                        sMsg = "Problem with data in row " & C.ToString & vbCrLf & vbLf
                        Dim ProblemCol As Integer = 0
                        ' The loop stops at ColumnCount-3, so only the two amount columns are ever
                        ' tested. Columns after them are never examined.
                        For ColHasError = 0 To .ColumnCount - 3
                            If Not .Columns(ColHasError).Visible Then Continue For
                            ProblemCol += 1
                            If ColHasError = .ColumnCount - 4 _
                            Or ColHasError = .ColumnCount - 3 Then 'skip over definition text 
                                If Not IsNumeric(.Cells(ProblemRow, ColHasError).Value) Then
                                    sMsg = sMsg & "Column " & ProblemCol.ToString
                                    If .Cells(ProblemRow, ColHasError).Text.Trim = String.Empty Then
                                        ' A blank amount is set to 0 on the sheet rather than
                                        ' reported. Validation therefore changes the data, and the
                                        ' partial "Column n" text is dropped when the next row
                                        ' resets sMsg.
                                        .Cells(ProblemRow, ColHasError).Text = 0
                                    Else
                                        sMsg = sMsg & " contains non-numeric characters."
                                        bDataOk = False
                                        Exit For
                                    End If
                                End If

                            End If
                        Next
                        If Not bDataOk Then Exit For
                    End If
                Next


                If Not bDataOk Then
                    ' As in ChkStrataData, the loop variables still point at the first bad cell
                    ' because the loops were left with Exit For.
                    .SetActiveCell(ProblemRow, ColHasError)
                    Display_Dialog(sMsg, "", "/O")
                End If

            End With

            Return bDataOk

        Catch ex As Exception
            bDataOk = False
            Display_Error(ex.Message, Err.Number, "ChkStrataData")
            Return bDataOk
        End Try

    End Function

    Friend Sub Save_EZQ_Sampling_File(Optional ByVal bGetFileName As Boolean = False)
        Try

            ' The last element is the totals slot. No strata, or zero review items there, means no
            ' strata have been read.
            If Strata Is Nothing OrElse Strata(Strata.Length - 1).ReviewItems = 0 Then
                Display_Dialog("There is nothing to save yet", " ", "/O")
                Exit Sub
            End If

            ' Tab 0 is the sample definition page. The strata are checked only before the first
            ' save of a file and are not checked on later saves.
            If TabControl.SelectedIndex = 0 Then
                'on Sample Definition page.
                'save it in case changed
                'only do check if this is first save
                'after that, rely on periodic checks
                If sEZQFile(0) = String.Empty Then
                    If Not ChkStrataData(spdStrataDefinitions_Sheet1) Then Exit Sub
                End If
            End If

            ' The user is asked for a file name when the caller requests it or when no file name
            ' exists yet. Cancelling or choosing an empty name aborts without writing.
            If bGetFileName Or String.IsNullOrEmpty(sEZQFile(0)) Then
                If Not bGet_EZQFile("Save", "Smp") Or String.IsNullOrEmpty(sEZQFile(0).Trim) Then Exit Sub
            End If

            Using OutFile As New IO.StreamWriter(sEZQFile(0))
                Dim sb As New System.Text.StringBuilder()
                Dim sw As New System.IO.StringWriter(sb)

                ' The version text uses major, minor and revision, skipping the build number.
                Dim Ver As String = "Ver " & My.Application.Info.Version.Major.ToString & _
                    "." & My.Application.Info.Version.Minor.ToString & "." & _
                    My.Application.Info.Version.Revision.ToString

                ' The title line records the sample type, tested in order: single dollar unit,
                ' then multiple dollar-unit strata, then mixed, and physical unit otherwise.
                If Samp_Inf.bDUSsngl Then
                    'this is a dollar stratum
                    'has additional data
                    sw.Write(QtL("EZ-QuantS " & Ver & ", Dollar Unit Sampling, Sample Results"))
                ElseIf Samp_Inf.bDUSmult Then
                    'this is dollar strata
                    'has even more data
                    sw.Write(QtL("EZ-QuantS " & Ver & ", Stratified Dollar Unit Sampling, Sample Results"))
                ElseIf Samp_Inf.bMixed Then
                    'this is mixed, includes both physical and dollar strata
                    sw.Write(QtL("EZ-QuantS " & Ver & ", Physical Unit and Dollar Unit Sampling Combined, Sample Results"))
                Else
                    'this is physical strata
                    sw.Write(QtL("EZ-QuantS " & Ver & ", Physical Unit Sampling, Sample Results"))
                End If

                ' Writing the StringWriter sends its buffered text to the file, and clearing the
                ' StringBuilder after each write keeps the next chunk from repeating text already
                ' written.
                OutFile.Write(sw)
                sb.Clear()

                SPlan_WriteSettingsToFile(OutFile)
                OutFile.Write(sw)
                sb.Clear()

                'write actual data 
                sw.Write(QtL("[DATA]"))
                ' The data header gives the high-dollar review count, the number of strata (the
                ' array length minus slot 0 and the totals slot, so 4 slots give 2), and the
                ' number of field names.
                sw.Write(QtC(Strata(0).ReviewItems.ToString) _
                & QtC((Strata.Length - 2).ToString) _
                & QtL(FieldName.Length.ToString))

                'output the column headers ----------------------------------------------------------------- column headers
                Dim C As Integer
                With spdReviewItemsDetail_Sheet1
                    ' Headers are written from column 4 through the questioned amount column, and
                    ' only the last one ends the line.
                    For C = 4 To .ColumnCount - 3
                        If C = .ColumnCount - 3 Then
                            sw.Write(QtL(.ColumnHeader.Cells(0, C).Text))
                        Else
                            sw.Write(QtC(.ColumnHeader.Cells(0, C).Text))
                        End If
                    Next C
                End With

                ' SelType is set from bDus just before writing, so the file always matches the
                ' current flag. Amounts use "#.00", so 1234.5 is written as "1234.50".
                For C = 1 To Strata.Length - 2
                    If Strata(C).bDus Then
                        Strata(C).SelType = "D/U"
                    Else
                        Strata(C).SelType = "P/U"
                    End If
                    sw.Write(QtC(Strata(C).SelType) _
                    & QtC(Strata(C).ReviewItems.ToString) _
                    & QtC(Strata(C).Items.ToString) _
                    & QtL(Strata(C).TotAmount_Abs.ToString("#.00")))
                Next

                OutFile.Write(sw)
                sb.Clear()

                With spdReviewItemsDetail_Sheet1 'spamp_data

                    Dim LastRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)

                    ' Detail rows run through the last row holding data, and each row is flushed
                    ' to the file before the next one is built.
                    For R As Integer = 0 To LastRow

                        ' The last column leads each record when visible and is written as an
                        ' empty quoted field otherwise, so every record keeps the same field
                        ' count.
                        If .Columns(.Columns.Count - 1).Visible Then
                            sw.Write(QtC(.Cells(R, .Columns.Count - 1).Text))
                        Else
                            sw.Write(QtC(String.Empty))
                        End If

                        ' FieldName.Length-2 description fields are copied from column 4 onward;
                        ' the two amount names are excluded because the amounts follow explicitly.
                        For C = 0 To FieldName.Length - 3
                            sw.Write(QtC(.Cells(R, C + 4).Text))
                        Next
                        sw.Write(QtC(.Cells(R, .Columns.Count - 4).Value).ToString) 'Review Amount
                        sw.Write(QtC(.Cells(R, .Columns.Count - 3).Value).ToString) 'Question Amount

                        If .Columns(.Columns.Count - 2).Visible Then
                            sw.Write(QtL(.Cells(R, .Columns.Count - 2).Value).ToString)
                        Else
                            sw.Write(QtL(""))
                        End If

                        OutFile.Write(sw)
                        sb.Clear()
                    Next

                End With

            End Using
            ' The unsaved flag is cleared only after the file closes without an exception.
            ProcFlags.NeedToSave = False

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Save_EZQ_Sampling_File")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Wraps text in double quotes without escaping quotes inside it.
    ''' </summary>
    Function Qt(ByVal S As String) As String
        Return """" & S & """"
    End Function

    ''' <summary>
    ''' Ends a field, for example QtC("5") gives "5" followed by a comma.
    ''' </summary>
    Function QtC(ByVal S As String) As String
        Return """" & S & ""","
    End Function

    ''' <summary>
    ''' Ends a record with a carriage return and line feed after the closing quote.
    ''' </summary>
    Function QtL(ByVal S As String) As String
        Return """" & S & """" & vbCrLf
    End Function

    Private Sub ContextMenuSpread_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuSpread.Opening
        With ContextMenuDataSpread
            ' The menu opens only when there is a selection or something to undo or redo;
            ' otherwise opening is cancelled.
            If .Sheet.SelectionCount > 0 _
            Or .UnDoMgr.CanUndo _
            Or .UnDoMgr.CanRedo Then
                PrepareContextMenu()
            Else
                e.Cancel = True
            End If
        End With
    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        With EZQforms.Main
            ' Print, print preview and print-to-Excel are available on tabs 0, 1 and 3 only.
            Select Case TabControl.SelectedIndex
                Case 0, 1, 3
                    .mnuFilePrint.Enabled = True
                    .mnuFilePrintPreview.Enabled = True
                    .mnuFilePrintXL.Enabled = True
                Case Else
                    .mnuFilePrint.Enabled = False
                    .mnuFilePrintPreview.Enabled = False
                    .mnuFilePrintXL.Enabled = False
            End Select
        End With
    End Sub

    Private Sub DeleteRows_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRows_ToolStripMenuItem.Click
        ' Each menu item passes its own keyword to the shared handler, which works on the sheet
        ' currently bound to ContextMenuDataSpread.
        ContextMenuActionHandler("deleterows")
    End Sub

    Private Sub InsertRows_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRows_ToolStripMenuItem.Click
        ContextMenuActionHandler("insertrows")
    End Sub

    Private Sub Delete_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_ToolStripMenuItem.Click
        ContextMenuActionHandler("delete")
    End Sub

    Private Sub Cut_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cut_ToolStripMenuItem.Click
        ContextMenuActionHandler("cut")
    End Sub

    Private Sub Copy_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy_ToolStripMenuItem.Click
        ContextMenuActionHandler("copy")
    End Sub

    Private Sub Paste_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paste_ToolStripMenuItem.Click
        ContextMenuActionHandler("paste")
    End Sub

    Private Sub Undo_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Undo_ToolStripMenuItem.Click
        ContextMenuActionHandler("undo")
    End Sub

    Private Sub Redo_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Redo_ToolStripMenuItem.Click
        ContextMenuActionHandler("redo")
    End Sub


    Private Sub Tool_Show_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        ' Closing reuses the Back button's handler.
        btnBack_Click(sender, New System.EventArgs)
    End Sub

    Private Sub spdReviewItemsDetail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdReviewItemsDetail.GotFocus
        ' Focus binds the shared menu to this sheet and its undo manager. Row insert and delete
        ' are allowed here but not on the strata sheet.
        ContextMenuDataSpread.MenuStrip = ContextMenuSpread
        With ContextMenuDataSpread
            .Sheet = spdReviewItemsDetail_Sheet1
            .UnDoMgr = spdReviewItemsDetail.UndoManager
            .AllowAddDeleteRows = True
            .InsertAfterFirstRow = False
        End With
        ChooseDataEditItems()
    End Sub

    Private Sub spdReviewItemsDetail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdReviewItemsDetail.LostFocus
        ' A fresh menu object replaces the bound one, so actions no longer reach this sheet after
        ' focus leaves.
        ContextMenuDataSpread = New EZQ_Common.CtxMnu
    End Sub

    Private Sub spdStrataDefinitions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdStrataDefinitions.GotFocus
        ContextMenuDataSpread.MenuStrip = ContextMenuSpread
        With ContextMenuDataSpread
            .Sheet = spdStrataDefinitions_Sheet1
            .UnDoMgr = spdStrataDefinitions.UndoManager
            ' Rows cannot be added or deleted on this sheet because its row count follows the
            ' number of strata.
            .AllowAddDeleteRows = False
            .InsertAfterFirstRow = False
        End With
        ChooseDataEditItems()
    End Sub

    Private Sub spdStrataDefinitions_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdStrataDefinitions.LostFocus
        ContextMenuDataSpread = New EZQ_Common.CtxMnu
    End Sub

    Private Sub spdReviewItemsDetail_SelectionChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles spdReviewItemsDetail.SelectionChanged
        ChooseDataEditItems()
    End Sub

    Private Sub spdStrataDefinitions_SelectionChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles spdStrataDefinitions.SelectionChanged
        ChooseDataEditItems()
    End Sub

    Private Sub spdReviewItemsDetail_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdReviewItemsDetail.Change
        ' Only edits to the detail sheet mark the data as changed here.
        ProcFlags_SetOnDataChange()
    End Sub

    Private Sub ProcFlags_SetOnDataChange()
        'no timer here, set flags immediately
        With ProcFlags
            ' Marks the data unsaved, blocks saving as OK, and requests a fresh read, so later
            ' steps reread the sheets before using them.
            .NeedToSave = True 'set value
            .OKToSave = False
            .ReadAgain = True
        End With
    End Sub


End Class
