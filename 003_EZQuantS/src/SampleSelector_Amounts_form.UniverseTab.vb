' Shows the imported records on a scrollable grid, summarises the universe on a spreadsheet, and
' handles the inputs for the high-value and sampling parameters. The grid has only as many rows as
' fit on screen. The scroll bar value is the index of the first record shown, and
' ShowUniverseOnGrid refills every row from that index in original, sorted or at-selection order,
' in bold when the record is in the sample. The resize handler sets the row count and the scroll
' page, and the order buttons redraw from the record in the top row. Editing a high-value
' parameter disables the sampling-parameter group; EnableSamplingParms reverses those three
' settings.
Imports FarPoint.Win.Spread

Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the grid rows from record StartingRecord onward and clamps the window so the grid
    ''' stays full at the end of the data. Example: 100 records, start 95, 20 rows gives a last
    ''' record of 114, clamped to 99, so the start becomes 80. With fewer records than rows, the
    ''' start is 0.
    ''' </summary>
    Private Sub ShowUniverseOnGrid(ByVal StartingRecord As Long, ByVal RecordsToShow As Long)

        ' Grid row index. It starts at -1 and is increased before each use, so the first record
        ' goes to row 0.
        Dim RecordID As Long = -1
        Dim J As Long, I As Long

        ' Holds the label for column 1. It is only assigned in the at-selection branch, and it
        ' keeps its last value from one row to the next.
        Dim ColValue As String = " "

        Try

            ' Catches a negative start, for example when a caller passes the top row header minus
            ' one.
            StartingRecord = Math.Max(0, StartingRecord)
            Dim LastRecord As Long = StartingRecord + RecordsToShow - 1

            If LastRecord > InRecord.Length - 1 Then
                LastRecord = InRecord.Length - 1
                StartingRecord = LastRecord - RecordsToShow + 1
                StartingRecord = Math.Max(0, StartingRecord)
            End If

            With EZQforms.Selection_Amounts.DataGridView_Univ

                .DefaultCellStyle.Font = EZQ_Font.OutputFontSmall
                .RowHeadersDefaultCellStyle.Font = EZQ_Font.OutputFontSmall
                .ColumnHeadersDefaultCellStyle.Font = EZQ_Font.OutputFontSmall

                ' Column 1 (stratum label) shows only in at-selection order, column 3 (cumulative
                ' percent) only in sorted order. Column 4 (dollar hit) shows only for
                ' single-stratum dollar-unit sampling in at-selection order.
                .Columns(0).Visible = True
                .Columns(1).Visible = rbtn_OrderAtSelection.Checked
                .Columns(2).Visible = True    ' Amount
                .Columns(3).Visible = rbtn_SortedOrder.Checked
                .Columns(4).Visible = Samp_Inf.bDUSsngl And rbtn_OrderAtSelection.Checked   'Randomized Order Dollar-unit

                Dim bHitsInUniv As Boolean = False
                Dim DollarHit As Double

                For I = StartingRecord To LastRecord
                    RecordID = RecordID + 1
                    ' Stops when the window holds more records than the grid has rows, which
                    ' happens during the resize pass.
                    If RecordID > .RowCount - 1 Then Exit For

                    ' Shows the 1-based record position. The order-change handlers read this value
                    ' back to find the starting index.
                    .Rows(RecordID).HeaderCell.Value = (I + 1).ToString("#,###")

                    ' -1 tells bIsReviewItem not to return a dollar hit. It becomes 0, and so gets
                    ' filled, only when column 4 is visible and the record lies past the Hi$
                    ' block.
                    DollarHit = -1#
                    If rbtn_SortedOrder.Checked Then  'sorted order

                        ' Sort_Index maps the display position to the index in InRecord.
                        J = Sort_Index(I)

                        .Rows(RecordID).Cells(0).Value = InRecord(J).RecID
                        .Rows(RecordID).Cells(2).Value = InRecord(J).Amt

                        ' CumPct is stored times 100 and shown divided by 100, so 4250 is
                        ' displayed as 42.50. Stored values above 9500 leave the cell blank.
                        If InRecord(J).CumPct <= 9500 Then
                            .Rows(RecordID).Cells(3).Value = EZQ_Common.FormatNumText( _
                                (InRecord(J).CumPct / 100).ToString, Universe.DP_Amt, True)
                        Else
                            .Rows(RecordID).Cells(3).Value = String.Empty
                        End If

                    ElseIf rbtn_OrderAtSelection.Checked Then
                        ' Single-stratum dollar-unit sampling uses the random order. The first
                        ' Strata(0).Items positions are labelled Hi$ and all later positions are
                        ' labelled 1.
                        If Samp_Inf.bDUSsngl Then
                            J = Rand_Index(I)
                            If I < Strata(0).Items Then
                                ColValue = "Hi$"
                            Else
                                ColValue = "1"
                                If .Columns(4).Visible Then DollarHit = 0
                            End If
                        Else
                            ' Positions after the Hi$ block are matched to a stratum through a
                            ' running total of item counts. Example: with counts 5, 10 and 20, I=3
                            ' is Hi$, I=12 is below 15 and gives 1, and I=20 is below 35 and gives
                            ' 2.
                            J = Sort_Index(I)
                            If I < Strata(0).Items Then
                                ColValue = "Hi$"
                            Else
                                Dim K1 As Long = Strata(0).Items
                                For K = 1 To Strata.Length - 2
                                    If I < Strata(K).Items + K1 Then
                                        ColValue = K.ToString
                                        Exit For
                                    End If
                                    K1 += Strata(K).Items
                                Next K
                            End If
                        End If

                        .Rows(RecordID).Cells(0).Value = InRecord(J).RecID
                        .Rows(RecordID).Cells(1).Value = ColValue
                        .Rows(RecordID).Cells(2).Value = InRecord(J).Amt

                    Else  ' original order:

                        ' In original order the display position is the record index.
                        J = I

                        .Rows(RecordID).Cells(0).Value = InRecord(J).RecID
                        .Rows(RecordID).Cells(2).Value = InRecord(I).Amt
                    End If

                    ' Sample hits are marked only once a sample exists.
                    If Not ProcFlags.NeedToSample Then
                        ' DollarHit is passed ByRef and is filled only when the caller set it to 0
                        ' or more.
                        If bIsReviewItem(J, DollarHit) Then
                            bHitsInUniv = True
                            .Rows(RecordID).Cells(0).Style.Font = EZQ_Font.OutputFontSmallBold
                            .Rows(RecordID).Cells(1).Style.Font = EZQ_Font.OutputFontSmallBold
                            .Rows(RecordID).Cells(2).Style.Font = EZQ_Font.OutputFontSmallBold
                            If .Columns(4).Visible Then
                                ' A dollar hit of 0 means no hit for that record, so the cell is
                                ' cleared.
                                If DollarHit > 0 Then
                                    .Rows(RecordID).Cells(4).Style.Font = EZQ_Font.OutputFontSmallBold
                                    .Rows(RecordID).Cells(4).Value = EZQ_Common.FormatNumText _
                                        (DollarHit.ToString, Universe.DP_Amt, True)
                                Else
                                    .Rows(RecordID).Cells(4).Style.Font = .DefaultCellStyle.Font
                                    .Rows(RecordID).Cells(4).Value = String.Empty
                                End If
                            End If

                        Else
                            ' Rows are reused on every scroll, so the font must be reset here, or
                            ' bold from an earlier record would stay.
                            .Rows(RecordID).Cells(0).Style.Font = .DefaultCellStyle.Font
                            .Rows(RecordID).Cells(1).Style.Font = .DefaultCellStyle.Font
                            .Rows(RecordID).Cells(2).Style.Font = .DefaultCellStyle.Font
                            If .Columns(4).Visible Then
                                .Rows(RecordID).Cells(4).Style.Font = .DefaultCellStyle.Font
                                .Rows(RecordID).Cells(4).Value = String.Empty
                            End If
                        End If
                    End If
                Next I

                ' The note shows only when at least one row currently on screen is a sample item.
                lblUniverseNote.Visible = bHitsInUniv

            End With

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowUniverseOnGrid")
        End Try

    End Sub


    ''' <summary>
    ''' Searches the sample array Spl in a linear scan for the record index and returns on the first
    ''' match. DlrHit is read at the same position I, so the two arrays are indexed together.
    ''' </summary>
    Private Function bIsReviewItem(ByVal ItemIndx As Long, _
                                  Optional ByRef DollarHit As Double = -1) As Boolean

        ' Determine if the item is in the review array:

        With EZQforms.Selection_Amounts
            Dim I As Integer
            For I = 0 To .Spl.Length - 1
                If .Spl(I) = ItemIndx Then
                    ' The -1 default acts as a flag meaning no dollar hit is wanted. A
                    ' non-negative input is replaced by the stored hit.
                    If DollarHit >= 0 Then DollarHit = .DlrHit(I)
                    Return True
                End If
            Next I
        End With

        Return False

    End Function

    Private Sub VScrollBar_Univ_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) _
    Handles VScrollBar_Univ.Scroll

        ' Skips the redraw when the position has not changed.
        If e.NewValue = e.OldValue Then Exit Sub

        ' The scroll value is used directly as the starting record index.
        ShowUniverseOnGrid(e.NewValue, RowsDisplayed)

    End Sub

    Private Sub DataGridView_Univ_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles DataGridView_Univ.MouseUp

        ' Right click:
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The context menu is built for whichever control is active when the right button is
            ' released.
            FillShowContextMenu(Me.ActiveControl, e)
        End If

    End Sub

    Private Sub DataGridView_Univ_Resize(ByVal sender As Object, ByVal e As EventArgs) _
    Handles DataGridView_Univ.Resize

        ' DisplayedRowCount cannot be measured before the grid has a handle.
        If Not DataGridView_Univ.IsHandleCreated Then Exit Sub

        Try

            With DataGridView_Univ

                ' Grows the grid to MaxRcdsToShow rows and fills them first, so that
                ' DisplayedRowCount can measure how many rows actually fit.
                .RowCount = MaxRcdsToShow

                ShowUniverseOnGrid(VScrollBar_Univ.Value, MaxRcdsToShow)

                ' False counts only fully visible rows, so a partly cut-off row is dropped.
                RowsDisplayed = .DisplayedRowCount(False)

                If .RowCount > RowsDisplayed Then
                    ' Redraws with the smaller window because the end clamp depends on the row
                    ' count. Example: with 100 records and start 90, 50 rows shift the start to
                    ' 50, but 23 rows give 77.
                    ShowUniverseOnGrid(VScrollBar_Univ.Value, RowsDisplayed)
                End If

                ' Trims the grid to the visible rows, so a refill never writes to hidden rows.
                .RowCount = RowsDisplayed

            End With

            ' A page scroll moves one row less than the visible count, so one row overlaps.
            ' Example: 23 rows give a LargeChange of 22.
            VScrollBar_Univ.LargeChange = RowsDisplayed - 1

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "DataGridView_Access_Resize")
        End Try

    End Sub

    Private Sub btnListUniv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListUniv.Click

        ' Both listing buttons hide the toolstrip and differ only in the bRand flag they pass.
        ToolStrip_UnivShow.Visible = False

        ShowUniverseListing(Me, False)

    End Sub

    Private Sub btnListUniv_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListUniv_2.Click

        ToolStrip_UnivShow.Visible = False

        ShowUniverseListing(Me, True)

    End Sub

    ''' <summary>
    ''' Switches the form to the universe listing tab, but only when PrepareUniverseShowTab returns
    ''' True. Otherwise the current tab, title and navigation stay as they are.
    ''' </summary>
    Friend Sub ShowUniverseListing(ByRef CallingForm As Form, Optional ByVal bRand As Boolean = False)

        Try

            If PrepareUniverseShowTab(bRand) Then

                ' Records the current tab and title before Me.Text is overwritten, so Back can
                ' return to them.
                ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)

                Me.Text = SampType & "Universe listing"

                TabControl.SelectTab(6)

                UpdateUniverseShowTab()

                SetNavButtons(btnBack, True, btnNext, False, Nothing, False)

                EnablePrintToXL = True

            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowUniverseListing")
        End Try

    End Sub

    Private Sub rbtn_SortedOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles rbtn_SortedOrder.CheckedChanged

        If rbtn_SortedOrder.Checked Then

            ' Starts from the record in the top row so the view keeps its place after the order
            ' changes. CheckedChanged also fires on the button being unchecked, and the If test
            ' limits the redraw to the newly checked one.
            Dim J As Integer = DataGridView_Univ.Rows(0).HeaderCell.Value - 1

            ShowUniverseOnGrid(J, RowsDisplayed)
        End If

    End Sub

    Private Sub rbtn_RandomOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rbtn_OrderAtSelection.CheckedChanged

        If rbtn_OrderAtSelection.Checked Then

            ' Same top-row restore as the sorted-order handler.
            Dim J As Integer = DataGridView_Univ.Rows(0).HeaderCell.Value - 1

            ShowUniverseOnGrid(J, RowsDisplayed)
        End If

    End Sub

    Private Sub rbtn_OriginalOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles rbtn_OriginalOrder.CheckedChanged

        If rbtn_OriginalOrder.Checked Then

            ' Same top-row restore as the sorted-order handler.
            Dim J As Integer = DataGridView_Univ.Rows(0).HeaderCell.Value - 1

            ShowUniverseOnGrid(J, RowsDisplayed)  ' original order
        End If

    End Sub

    Private Sub btnUnivProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnivProfile.Click

        Try

            ' Builds the profile first. The tab switch and title change happen only if it
            ' succeeds.
            If SetUniverseProfileText(spdShow, spdShow.Sheets(0)) Then

                ' Pushes the current tab before sNewWSname is given its new value.
                ToTopOfTabStack(TabControl.SelectedIndex, Me.Text, sNewWSname)

                sNewWSname = "Univ Profile"

                lbl_spdShow.Text = "Profile of " & ImportFile.Path
                TableLayoutPanel_TabOGen.RowStyles(0).SizeType = Windows.Forms.SizeType.AutoSize
                lblRptType.Text = "UNIV PROFILE"

                Me.Text = SampType & "Universe profile"

                TabControl.SelectTab(7)

                SetNavButtons(btnBack, True, btnNext, False, Nothing, False)

                EnablePrintToXL = True

            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowUniverseProfile")
        End Try

    End Sub

    ''' <summary>
    ''' Clears the sheet and rebuilds it with 3 columns and 20 preset rows, then trims it to the
    ''' rows used. It returns False after showing the error if anything throws.
    ''' </summary>
    Private Function SetUniverseProfileText(ByRef FPSpd As FarPoint.Win.Spread.FpSpread, _
                                            ByRef FPsheet As FarPoint.Win.Spread.SheetView) As Boolean

        ' Shows the Universe Summary on the Spreadsheet. 

        Try
            With FPsheet

                ' Setting every size to zero drops earlier content and headers before the template
                ' is applied.
                .RowCount = 0
                .ColumnCount = 0
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 0

                .ColumnHeaderRowCount = 1

                .ColumnCount = 3

                .RowCount = 20

                ApplySpreadTemplate_General(FPSpd, FPsheet)

                ' Locks all cells so the profile is read-only.
                .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Locked = True

                .ColumnHeader.Cells(0, 1).Text = "No. of Items"
                .ColumnHeader.Cells(0, 2).Text = "Total Amount"

                .Cells(0, 0, .RowCount - 1, 0).BackColor = EZQ_Color.Hdr_Back
                .Cells(0, 0, .RowCount - 1, 0).Font = EZQ_Font.OutputFontSmallBold

                Dim I As Integer = 0

                .Cells(I, 0).Text = "Positive Amounts"
                ' The format "#,###" turns a count of 0 into an empty string, so zero counts show
                ' as blank cells.
                .Cells(I, 1).Text = Universe.PositiveItems_Number.ToString("#,###")
                .Cells(I, 2).Text = FormatNumText(Universe.PositiveAmounts_Total.ToString, Universe.DP_Amt, True)

                I += 1
                .Cells(I, 0).Text = "Negative Amounts"
                .Cells(I, 1).Text = Universe.NegativeItems_Number.ToString("#,###")
                .Cells(I, 2).Text = FormatNumText(Universe.NegativeAmounts_Total.ToString, Universe.DP_Amt, True)

                I += 1
                ' Zero amounts have no total column.
                .Cells(I, 0).Text = "Zero Amounts"
                .Cells(I, 1).Text = Universe.ZeroItems_Number.ToString("#,###")

                I += 1
                .Cells(I, 0).Text = "Total"
                .Cells(I, 1).Text = Universe.Items_Number.ToString("#,###")

                I += 1
                .Cells(I, 0).Text = "  Total (Net)"
                .Cells(I, 2).Text = FormatNumText(Universe.NetAmounts_Total.ToString, Universe.DP_Amt, True)

                I += 1
                .Cells(I, 0).Text = "  Total (Absolute)"
                .Cells(I, 2).Text = FormatNumText(Universe.AbsoluteAmounts_Total.ToString, Universe.DP_Amt, True)

                ' Adding 2 leaves one blank row between the amount block and the record counts.
                I += 2
                ' Type 2 imports report the worksheet and marked range taken from Field(0) instead
                ' of a file record count.
                If ImportFile.Type = 2 Then
                    .Cells(I, 0).Text = "Worksheet: " & Field(0).sWrkSht
                    I += 1
                    .Cells(I, 0).Text = "Total records in marked range (" & Field(0).sRange & ")"
                    .Cells(I, 1).Text = ImportFile.RecordCount.ToString("#,###")
                Else
                    .Cells(I, 0).Text = "Total Records in File"
                    .Cells(I, 1).Text = ImportFile.RecordCount.ToString("#,###")
                End If

                ' Each exclusion row is added only when its count is above zero.
                If Universe.Frame_TitleRecords_Number > 0 Then
                    I += 1
                    .Cells(I, 0).Text = "  Excluded: Header record(s)"
                    .Cells(I, 1).Text = Universe.Frame_TitleRecords_Number.ToString("#,###")
                End If

                If Universe.Frame_Records_NumberRejected > 0 Then
                    I += 1
                    .Cells(I, 0).Text = "  Excluded: (amount unreadable)"
                    .Cells(I, 1).Text = Universe.Frame_Records_NumberRejected.ToString("#,###")
                End If

                If ImportFile.Type = 2 Then
                    ' The three hidden-record rows appear only for type 2 imports with
                    ' IgnoreHiddenRecords set and at least one hidden record.
                    If ImportFile.IgnoreHiddenRecords And Universe.Excluded_HiddenRecords_Number > 0 Then

                        I += 1
                        .Cells(I, 0).Text = "  Excluded (hidden)"
                        .Cells(I, 1).Text = Universe.Excluded_HiddenRecords_Number.ToString("#,###")

                        I += 1
                        .Cells(I, 0).Text = "    Excluded (hidden): Total (Net)"
                        .Cells(I, 2).Text = FormatNumText(Universe.Excluded_HiddenRecords_NetAmounts_Total.ToString, Universe.DP_Amt, True)

                        I += 1
                        .Cells(I, 0).Text = "    Excluded (hidden): Total (Absolute)"
                        .Cells(I, 2).Text = FormatNumText(Universe.Excluded_HiddenRecords_AbsoluteAmounts_Total.ToString, Universe.DP_Amt, True)

                    End If
                End If

                .RowCount = I + 1

            End With

            SizeRowsAndCols(FPsheet, True, 1.1, 1.1)

            Return True

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowUniverseProfile")
            Return False

        End Try

    End Function

    Private Sub txtSmpParms_Hi_ReviewItems_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_Hi_ReviewItems.KeyPress
        ' Every numeric textbox handler follows the same pattern. KeyPress filters input through
        ' NumericOnlyTBox with limits specific to the field, and Enter is sent on as Tab.
        NumericOnlyTBox(txtSmpParms_Hi_ReviewItems, e, 6, 0, False, False)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_Hi_ReviewItems_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmpParms_Hi_ReviewItems.KeyUp
        FormatNumTextDuringInput(txtSmpParms_Hi_ReviewItems, 0)
    End Sub
    Private Sub txtSmpParms_Hi_ReviewItems_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_Hi_ReviewItems.TextChanged
        ' Any edit to a high-value parameter locks the sampling-parameter group and shows the
        ' high-value OK button.
        DisableSamplingParms()
    End Sub

    Private Sub txtSmpParms_Hi_SampleSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_Hi_SampleSize.KeyPress
        NumericOnlyTBox(txtSmpParms_Hi_SampleSize, e, 6, 0, False, False)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_Hi_SampleSize_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmpParms_Hi_SampleSize.KeyUp
        FormatNumTextDuringInput(txtSmpParms_Hi_SampleSize, 0)
    End Sub
    Private Sub txtSmpParms_Hi_SampleSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_Hi_SampleSize.TextChanged
        DisableSamplingParms()
    End Sub

    Private Sub txtSmpParms_Hi_ThreshAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_Hi_ThreshAmt.KeyPress
        NumericOnlyTBox(txtSmpParms_Hi_ThreshAmt, e, 20, 2, False, True)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_Hi_ThreshAmt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmpParms_Hi_ThreshAmt.KeyUp
        FormatNumTextDuringInput(txtSmpParms_Hi_ThreshAmt, 0)
    End Sub
    Private Sub txtSmpParms_Hi_ThreshAmt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_Hi_ThreshAmt.TextChanged
        DisableSamplingParms()
    End Sub

    Private Sub txtSmpParms_Hi_ThreshPct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_Hi_ThreshPct.KeyPress
        NumericOnlyTBox(txtSmpParms_Hi_ThreshPct, e, 6, 4, False, True)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_Hi_ThreshPct_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmpParms_Hi_ThreshPct.KeyUp
        FormatNumTextDuringInput(txtSmpParms_Hi_ThreshPct, 0)
    End Sub
    Private Sub txtSmpParms_Hi_ThreshPct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_Hi_ThreshPct.TextChanged
        DisableSamplingParms()
    End Sub

    Private Sub txtSmpParms_SampSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_SampSize.KeyPress
        NumericOnlyTBox(txtSmpParms_SampSize, e, 6, 0, False, False)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_SampSize_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSmpParms_SampSize.KeyUp
        FormatNumTextDuringInput(txtSmpParms_SampSize, 0)
    End Sub
    Private Sub txtSmpParms_SampSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_SampSize.TextChanged
        ' Edits to sample size, strata or random start only show the sampling OK button and leave
        ' the group enabled.
        btnOK_SampParms.Visible = True
    End Sub

    Private Sub txtSmpParms_SampStrata_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_SampStrata.KeyPress
        NumericOnlyTBox(txtSmpParms_SampStrata, e, 2, 0, False, False)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_SampStrata_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_SampStrata.TextChanged
        btnOK_SampParms.Visible = True
    End Sub


    Private Sub txtSmpParms_RanStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmpParms_RanStart.KeyPress
        NumericOnlyTBox(txtSmpParms_RanStart, e, 10, 0, False, False)
        SendTabOnEnter(e)
    End Sub
    Private Sub txtSmpParms_RanStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmpParms_RanStart.TextChanged
        btnOK_SampParms.Visible = True
    End Sub

    Friend Sub EnableSamplingParms()
        btnOK_HiDollar.Visible = False
        btnOK_SampParms.Visible = True
        grpSamplingParameters.Enabled = True
    End Sub
    Private Sub DisableSamplingParms()
        btnOK_HiDollar.Visible = True
        btnOK_SampParms.Visible = False
        grpSamplingParameters.Enabled = False
    End Sub
    ''' <summary>
    ''' Unchecks all four method buttons and then checks only the one whose Name matches rBtn. This
    ''' leaves exactly one checked however the buttons are grouped, and none if rBtn is not one of
    ''' them.
    ''' </summary>
    Private Sub SetSamplingParmControls(ByRef rBtn As RadioButton)

        Try

            rbtn_Auto_ReviewItems.Checked = False
            rbtn_Auto_SampleItems.Checked = False
            rbtn_ThresholdAmt.Checked = False
            rbtn_ThresholdPct.Checked = False

            With rBtn
                Select Case .Name
                    Case rbtn_Auto_ReviewItems.Name : rbtn_Auto_ReviewItems.Checked = True
                    Case rbtn_Auto_SampleItems.Name : rbtn_Auto_SampleItems.Checked = True
                    Case rbtn_ThresholdAmt.Name : rbtn_ThresholdAmt.Checked = True
                    Case rbtn_ThresholdPct.Name : rbtn_ThresholdPct.Checked = True
                End Select
            End With

            ' Must run after the checks are set, because it reads them to enable the matching
            ' textboxes.
            SmpParmsShowAllow()

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetSamplingParmControls")
        End Try

    End Sub


    ''' <summary>
    ''' Enables each high-value textbox only while its own method button is checked.
    ''' </summary>
    Private Sub SmpParmsShowAllow()

        Try

            '  Review items with amounts greater or equal:
            txtSmpParms_Hi_ReviewItems.Enabled = rbtn_Auto_ReviewItems.Checked

            '  Add items with amounts greater or equal:
            txtSmpParms_Hi_SampleSize.Enabled = rbtn_Auto_SampleItems.Checked

            '  Add items with amount greater or equal:
            txtSmpParms_Hi_ThreshAmt.Enabled = rbtn_ThresholdAmt.Checked

            '  Add items with percent greater or equal:
            txtSmpParms_Hi_ThreshPct.Enabled = rbtn_ThresholdPct.Checked

            '  For all threshold methods and optional strata (not DUS):
            txtSmpParms_SampSize.Enabled = rbtn_ThresholdAmt.Checked Or rbtn_ThresholdPct.Checked
            ' The sample size box and the sizer button apply only to the two threshold methods.
            btnSampSizer_2.Visible = rbtn_ThresholdAmt.Checked Or rbtn_ThresholdPct.Checked

            ' Number of strata is not applicable to Dollar-Unit-Sampling
            txtSmpParms_SampStrata.Enabled = Not Samp_Inf.bDUSsngl

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SmpParmsShowAllow")
        End Try

    End Sub

    ''' <summary>
    ''' Click is handled rather than CheckedChanged, so clearing the other buttons in
    ''' SetSamplingParmControls does not fire these handlers again.
    ''' </summary>
    Private Sub rbtn_Auto_ReviewItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_Auto_ReviewItems.Click
        SetSamplingParmControls(rbtn_Auto_ReviewItems)
    End Sub

    Private Sub rbtn_Auto_SampleItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_Auto_SampleItems.Click
        SetSamplingParmControls(rbtn_Auto_SampleItems)
    End Sub

    Private Sub rbtn_ThresholdAmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_ThresholdAmt.Click
        SetSamplingParmControls(rbtn_ThresholdAmt)
    End Sub

    Private Sub rbtn_ThresholdPct__Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_ThresholdPct.Click
        SetSamplingParmControls(rbtn_ThresholdPct)
    End Sub

End Class
