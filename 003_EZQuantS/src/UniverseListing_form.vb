''' <summary>
''' Shows the sample amounts in a spreadsheet grid in one of three orders, chosen by radio buttons:
''' the original record order, the Sort_Index order with running proportions of the absolute total,
''' or the selection order grouped by stratum. Each radio button's CheckedChanged handler calls one
''' Show routine. That routine sets which grid columns are visible and fills cells from the shared
''' EZQforms.Selection_Amounts arrays. It then calls SetColumnWidths to size the visible columns.
''' Closing the form re-enables the predecessor form.
''' </summary>
Public Class UniverseListing_form

    Public Sub New()

        ' This call is required by the designer.
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        'Modify the form based on the sampling style

        If Not rbtn_RandomOrder.Visible Then
            ' When the random-order button is hidden, the group box shrinks by 20 so no empty row
            ' is left where that button would be.
            GroupBox1.Height -= 20
        End If
        ' Handles clauses are already wired at this point, so checking this button, if it was not
        ' checked already, fires its CheckedChanged handler and fills the grid in original order.
        Me.rbtn_OriginalOrder.Checked = True

        Me.MdiParent = EZQforms.Main

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub UniverseListing_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Re-enables the predecessor form when this form closes.
        EnablePredecessorForm()

    End Sub

    Private Sub UniverseListing_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterInMDI(Me)
    End Sub

#Region "CheckChanged Events"
    Private Sub rbtn_SortedOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_SortedOrder.CheckedChanged
        If Me.rbtn_SortedOrder.Checked = True Then
            ShowinSortedOrder()
        End If
    End Sub
    Private Sub rbtn_RandomOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_RandomOrder.CheckedChanged
        If Me.rbtn_RandomOrder.Checked = True Then
            ShowinSelectionOrder()
        End If
    End Sub

    Private Sub rbtn_OriginalOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_OriginalOrder.CheckedChanged
        If Me.rbtn_OriginalOrder.Checked = True Then
            ShowinOriginalOrder()
        End If
    End Sub
#End Region


    Private Sub ShowinOriginalOrder()
        Try
            With spdUnivListing_Sheet1
                .SheetCorner.Cells(0, 0).Text = "Record"
                .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Font = EZQ_Font.OutputFontSmaller
                ' Column 0 shows record number, 1 stratum, 2 amount and 3 cumulative proportion;
                ' original order shows only the amount.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(3).Visible = False
                ' One row per input record, in file order.
                .RowCount = EZQforms.Selection_Amounts.InRecord.Length
                For i As Long = 0 To EZQforms.Selection_Amounts.InRecord.Length - 1
                    .Cells(i, 2).Value = EZQforms.Selection_Amounts.InRecord(i).Amt
                Next i
                lblUniverseNote.Visible = False
            End With
            SetColumnWidths(spdUnivListing_Sheet1)

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowinOriginalOrder")
        End Try
    End Sub
    Private Sub ShowinSortedOrder()
        Try
            With spdUnivListing_Sheet1
                .SheetCorner.Cells(0, 0).Text = " "
                .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).Font = EZQ_Font.OutputFontSmaller
                .Columns(0).Visible = True
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(3).Visible = True
                .RowCount = EZQforms.Selection_Amounts.InRecord.Length
                Dim cum_Amt As Double = 0.0#
                Dim cum_Prop As Double = 0.0#
                For i As Long = 0 To EZQforms.Selection_Amounts.InRecord.Length - 1
                    ' Sort_Index holds zero-based record indexes, so adding 1 shows a one-based
                    ' record number.
                    .Cells(i, 0).Value = EZQforms.Selection_Amounts.Sort_Index(i) + 1
                    .Cells(i, 2).Value = EZQforms.Selection_Amounts.InRecord(EZQforms.Selection_Amounts.Sort_Index(i)).Amt
                    ' Proportions are written only until the running share reaches 0.95, so column
                    ' 3 stays empty after that row. With an absolute total of 1000 and sorted
                    ' amounts 600, 300, 80, 20, rows read 0.6, 0.9, 0.98, then blank.
                    If cum_Prop < 0.95 Then
                        'Value for cum_Amt has to be tallied first before cum_Prop can be set.
                        cum_Amt += Math.Abs(EZQforms.Selection_Amounts.InRecord(EZQforms.Selection_Amounts.Sort_Index(i)).Amt)
                        ' Absolute values are summed so negative amounts add to the running share
                        ' instead of lowering it.
                        cum_Prop = cum_Amt / Universe.AbsoluteAmounts_Total

                        .Cells(i, 3).Value = cum_Amt / Universe.AbsoluteAmounts_Total
                    End If
                Next i
                lblUniverseNote.Visible = False
            End With
            SetColumnWidths(spdUnivListing_Sheet1)

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowinSortedOrder")
        End Try
    End Sub
    Private Sub ShowinSelectionOrder()
        Try
            With spdUnivListing_Sheet1

                'set up the correct sheet sort header - these reside in the sheet corner
                .SheetCorner.Cells(0, 0).Text = " "

                .Columns(0).Visible = True
                .Columns(1).Visible = True
                .Columns(2).Visible = True
                .Columns(3).Visible = False

                ' Starts at -1 and is raised before each use, so the first row is 0. It runs on
                ' across strata, so rows and index positions follow stratum order.
                Dim iCounter As Long = -1        'display item count
                Dim stratumtitle As String
                Dim actualitem As Long   'points to the actual record number
                ' The last stratum entry is skipped. Stratum 0 is titled "Hi$" and each other
                ' stratum is titled by its index.
                For iStrIndx As Integer = 0 To Strata.Length - 2
                    If iStrIndx = 0 Then
                        stratumtitle = "Hi$"
                    Else
                        stratumtitle = iStrIndx.ToString()
                    End If

                    For itmcounter As Long = 1 To Strata(iStrIndx).Items
                        iCounter += 1
                        ' When bDUSsngl is set, the record is taken from Rand_Index instead of
                        ' Sort_Index at the same position.
                        If Samp_Inf.bDUSsngl = True Then
                            'The stratum may not be correct -- the higher limi
                            actualitem = EZQforms.Selection_Amounts.Rand_Index(iCounter)
                        Else
                            actualitem = EZQforms.Selection_Amounts.Sort_Index(iCounter)
                        End If

                        .Cells(iCounter, 0).Value = actualitem + 1          'Actual file record number
                        .Cells(iCounter, 1).Value = stratumtitle            'Stratum title
                        .Cells(iCounter, 2).Value = EZQforms.Selection_Amounts.InRecord(actualitem).Amt

                        'See if the item is flagged
                        For isplcount As Integer = 0 To EZQforms.Selection_Amounts.Spl.Length - 1
                            ' A linear search of Spl. A matching record index makes the row's
                            ' first three cells bold, and Exit For stops at the first match.
                            If EZQforms.Selection_Amounts.Spl(isplcount) = actualitem Then
                                'Bold the font for the flagged item.
                                .Cells(iCounter, 0).Font = EZQ_Font.OutputFontSmallerBold
                                .Cells(iCounter, 1).Font = EZQ_Font.OutputFontSmallerBold
                                .Cells(iCounter, 2).Font = EZQ_Font.OutputFontSmallerBold
                                Exit For
                            End If
                        Next isplcount
                    Next itmcounter
                Next iStrIndx

                ' The universe note is shown only for the selection listing; the other two
                ' listings hide it.
                lblUniverseNote.Visible = True

            End With
            SetColumnWidths(spdUnivListing_Sheet1)

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowinSelectionOrder")
        End Try
    End Sub

    Private Sub SetColumnWidths(ByRef Sheet As FarPoint.Win.Spread.SheetView)
        ' Routine to auto-set column widths on spreads
        ' Cycles through column by column, doing the following for each visible column:
        '   - sets the column width to be the greater of the PreferredWidth * 1.2 OR
        '   - a minimum width of 50.

        For i As Integer = 0 To Sheet.Columns.Count - 1
            With Sheet.Columns.Item(i)
                If .Visible Then
                    ' A visible column gets 1.2 times its preferred width, but never less than 50:
                    ' a preferred width of 30 gives 36, so 50 is used, while 100 gives 120.
                    .Width = Math.Max(.GetPreferredWidth * 1.2, 50)
                End If
            End With
        Next i
    End Sub

End Class
