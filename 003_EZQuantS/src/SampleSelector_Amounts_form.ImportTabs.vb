#Region "Option and Imports Statements"
Option Explicit On
Option Strict Off
Option Infer Off
Imports System.IO
Imports EZQ_Common
Imports EZQ_Common.EZQ_General
Imports EZQ_Common.EZQ_Math
Imports EZQ_Common.EZQ_Forms

#End Region

Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

#Region "Import Tab"

#Region "Data File Binary Import/Text File tab"

    ''' <summary>
    ''' Builds the text-file view: one grid column per record byte with the heading stacked one
    ''' character per line, at most one page of rows, and the field spread. The progress form is
    ''' always closed in Finally.
    ''' </summary>
    Friend Sub PrepareImportTextFileTab(ByVal Frm As SampleSelector_Amounts_form)

        'Create the process message form
        EZQforms.ProcessMsg = New ProcessMsg_form
        Try

            Dim LoopNum As Integer
            With EZQforms.ProcessMsg
                .btnCancel.Visible = False
                .lblMsg.Text = "Preparing display"
                .prgMsg.Minimum = 0
                .Visible = True
            End With

            LoopNum = CInt(Math.Log(ImportFile.RecordLength) / Math.Log(11))

            'Set the DataGridView parameters
            With Frm.DataGridView_TextFile

                ' set the output progress bar to the number of columns
                EZQforms.ProcessMsg.prgMsg.Maximum = CInt(ImportFile.RecordLength * 1.25)

                .ReadOnly = True
                .BackgroundColor = EZQ_Color.GrayAreaBack_Spread
                .GridColor = EZQ_Color.GridlineLight

                ' Clears the columns of any earlier file so the loop below starts at zero and
                ' column i lines up with DataGridCol(i).
                .ColumnCount = 0

                'Add columns (fields)
                For i As Integer = .ColumnCount To ImportFile.RecordLength - 1

                    'Create a column heading
                    Dim sColHeading As String = CStr(DataGridCol(i).ColHeading.ToString()(0))
                    ' Stacks the heading one character per line, e.g. heading 123 becomes "1",
                    ' "2", "3" on three lines, which keeps byte columns narrow. An empty heading
                    ' makes the character index above throw, and the Catch ends the preparation.
                    For j As Integer = 1 To DataGridCol(i).ColHeading.ToString.Length - 1
                        sColHeading &= Environment.NewLine & CStr(DataGridCol(i).ColHeading.ToString()(j))
                    Next
                    .Columns.Add("", sColHeading)

                    'Make sure the column width is set to the width of the longest field.
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

                    .Columns(i).Resizable = DataGridViewTriState.False
                    ' FullColumnSelect below is rejected by the DataGridView while any column is
                    ' sortable, so this must stay NotSortable for every column before
                    ' SelectionMode is set.
                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    .Columns(i).FillWeight = 10 / 100

                Next i

                ' Set column heading to multiple lines with screen up when only one line of text
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

                ' Relies on every column having been made NotSortable in the loop above.
                .SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                .ColumnHeadersDefaultCellStyle.BackColor = EZQ_Color.Hdr_Back
                'retain the background color when the column header is selected
                .ColumnHeadersDefaultCellStyle.SelectionBackColor = EZQ_Color.Hdr_Back
                'set the foreground to black when the column header is selected.
                .ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.Black

                'Sets the column width to match the width of all rows in the data grid view.
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

                ' set the Rows
                .RowCount = CInt(Math.Min(MaxRcdsToShow, ImportFile.RecordCount))

                ' output 25% of the progress bar
                With EZQforms.ProcessMsg.prgMsg
                    .Value += 1
                End With

            End With

            ' Must be set before the FirstRowIsHeadings test further down.
            ImportFile.FirstRowIsHeadings = (Frm.chkTextFileHasFieldTitles.CheckState = CheckState.Checked)
            spdFields_ActiveRow = 0

            With Frm.spdTextfileFields.Sheets(0)
                Dim SpreadGridLine As New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, EZQ_Color.Gridline)
                .HorizontalGridLine = SpreadGridLine
                .VerticalGridLine = SpreadGridLine
                .SheetCorner.Cells(0, 0).Text = "Field"
                .GrayAreaBackColor = EZQ_Color.GrayAreaBack_Spread

                'hass to be done before setting columns to disabled or it doesn't seem to hold.
                ' make the last 3 columns not visible. Used for internal tracking only.
                .Columns(7, 9).Visible = False '"Field Number"
                ' For binary imports columns 4 and 5 are shown greyed and cannot be edited.
                If ImportFile.Type = ImportType.Binary Then

                    ' color Locked columns and then Lock columns
                    .Columns(4).BackColor = EZQ_Color.Input_Back_Inactive
                    .Columns(5).BackColor = EZQ_Color.Input_Back_Inactive
                    .Columns(4).Locked = True
                    .Columns(5).Locked = True
                End If

                ' Only row 0 gets the default name from hidden column 8 when the file has no title
                ' row.
                If ImportFile.FirstRowIsHeadings = False Then

                    ' add the default field name in the column header cell [3]
                    ' if the file has no headers
                    .Cells(0, 3).Text = .Cells(0, 8).Text

                End If

                ' go to the default Active Cell
                .SetActiveCell(spdFields_ActiveRow, 0)

            End With

            'underline the text record. There is no corresponding selection maybe that's why?
            HiLite_OnOff_Text(spdFields_ActiveRow, True)

            ' FS is left open on purpose: ShowRecords_Text_or_Access reads later pages from it
            ' while scrolling. FileShare.Read still lets other programs read the file.
            FS = New FileStream(ImportFile.Path, FileMode.Open, FileAccess.Read, FileShare.Read)
            ShowTextOnDataGrid(FS, 0, MaxRcdsToShow)

            ' make sure no cells appear selected when first viewed.
            Frm.DataGridView_TextFile.ClearSelection()

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "PrepareImportTextFileTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        Finally

            EZQforms.ProcessMsg.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Opens the chosen table or query as a read-only dynaset, shows its first page and sets the
    ''' scroll bar to cover every record. Returns False if any step fails.
    ''' </summary>
    Friend Function PrepareAccessShowTab() As Boolean

        Try

            If IsNothing(Access) Then

                Access.DataBaseEngine = New Microsoft.Office.Interop.Access.Dao.DBEngine
                ' The arguments open the database not exclusive (False) and read-only (True).
                Access.DataBase = Access.DataBaseEngine.OpenDatabase(ImportFile.Path, False, True)

            End If

            ' get data from active table or query
            Access.RecordSetString = CStr(ComboBox_Tables_Queries.SelectedItem)
            ' A dynaset is needed here because paging uses MoveLast and AbsolutePosition.
            Access.RecordSet = Access.DataBase.OpenRecordset(Access.RecordSetString, _
                                                              Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenDynaset, _
                                                              Microsoft.Office.Interop.Access.Dao.RecordsetOptionEnum.dbReadOnly)


            'Set the DataGridView parameters
            With EZQforms.Selection_Amounts.DataGridView_Access

                .ReadOnly = True
                .ColumnCount = 0

                ' Set column heading to multiple lines with screen up when only one line of text
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

                ' Sets the column width to match the width of all rows in the data grid view.
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders

                'get column metadata
                For Each fld As Microsoft.Office.Interop.Access.Dao.Field In Access.RecordSet.Fields
                    .Columns.Add("", fld.Name)

                    'Make sure the column width is set to the width of the longest field.
                    .Columns(.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                    .Columns(.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable

                Next

                ' set the row size
                Access.RecordSet.MoveLast()
                .RowCount = Math.Min(MaxRcdsToShow, Access.RecordSet.RecordCount)

                ' about 24 records for 1/4 high monitor
                ShowAccessDataOnGrid(0, .RowCount)

                'set scroll Bar parameters - doubles as count and current record
                If UpdateAccessShowTab() = False Then
                    PrepareAccessShowTab = False
                    Exit Function
                End If

                With EZQforms.Selection_Amounts.VScrollBar_Access
                    ' The grid starts at record 0, so the scroll bar starts at its top.
                    .Value = .Minimum
                End With

            End With

            PrepareAccessShowTab = True

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "PrepareAccessShowTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
            PrepareAccessShowTab = False
        End Try

    End Function

    ''' <summary>
    ''' Trims the Access grid to the rows that fully fit and sizes the scroll bar so its Value is
    ''' the first record shown.
    ''' </summary>
    Friend Function UpdateAccessShowTab() As Boolean

        Try

            'set scroll Bar parameters - doubles as count and current record
            With EZQforms.Selection_Amounts.DataGridView_Access

                ' A hidden grid reports no displayed rows, so its row count is kept until it is
                ' visible.
                RowsDisplayed = .RowCount
                If .Visible Then
                    RowsDisplayed = .DisplayedRowCount(False)
                    If .RowCount > RowsDisplayed Then
                        ' Refills from record 0 before rows are removed, so the rows that remain
                        ' hold the first page.
                        ShowRecords_Text_or_Access(0, RowsDisplayed)
                    End If
                    .RowCount = RowsDisplayed
                End If

            End With

            With EZQforms.Selection_Amounts.VScrollBar_Access
                .Minimum = 0
                .Maximum = CInt(Access.RecordSet.RecordCount - 1)
                .SmallChange = 1
                ' Paging keeps one row of overlap. With 24 rows visible a page step is 23. The
                ' scroll bar tops out at Maximum - LargeChange + 1: with 100 records that is 77,
                ' and ShowRecords_Text_or_Access pulls the start back to 76. If no row fits,
                ' LargeChange would be -1, which the scroll bar rejects, and the Catch returns
                ' False.
                .LargeChange = RowsDisplayed - 1

            End With

            Return True

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "UpdateUniverseShowTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
            Return False
        End Try

    End Function

#End Region

#End Region

#Region "Universe Tab"

    ''' <summary>
    ''' Rebuilds the universe grid with five fixed columns. bRand decides whether the
    ''' order-at-selection option is offered.
    ''' </summary>
    Friend Function PrepareUniverseShowTab(ByVal bRand As Boolean) As Boolean

        Try

            Cursor = Cursors.WaitCursor
            lblUniverseNote.Visible = False

            'Set the DataGridView parameters
            With EZQforms.Selection_Amounts.DataGridView_Univ

                .ReadOnly = True
                ' Removes earlier columns so repeated calls do not add the five columns again.
                .ColumnCount = 0
                .BackgroundColor = EZQ_Color.GrayAreaBack_Spread

                ' Set column heading to multiple lines with screen up when only one line of text
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders

                'get column metadata
                .Columns.Add("", "Record")
                .Columns.Add("", "Stratum")
                .Columns.Add("", "Amount")
                .Columns.Add("", "Cum % of Total")
                .Columns.Add("", "Dollar Hit")
                For i As Integer = 0 To .ColumnCount - 1

                    'Make sure the column width is set to the width of the longest field.
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

                Next i

                ' Dropping all rows first means no values from an earlier fill survive in the new
                ' rows.
                .RowCount = 0
                .RowCount = CInt(Math.Min(MaxRcdsToShow, Universe.Items_Number))

                ' Sets the column width to match the width of all rows in the data grid view.
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders

                ' fill the grid
                If bRand Then
                    rbtn_OrderAtSelection.Visible = True
                    rbtn_OrderAtSelection.Checked = True
                Else
                    rbtn_OrderAtSelection.Visible = False
                    rbtn_OriginalOrder.Checked = True

                End If
                ShowUniverseOnGrid(0, .RowCount)

                'set scroll Bar parameters - doubles as count and current record
                If UpdateUniverseShowTab() = False Then
                    PrepareUniverseShowTab = False
                    Exit Function
                End If

                With EZQforms.Selection_Amounts.VScrollBar_Univ
                    .Value = .Minimum
                End With

            End With

            Return True

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "PrepareUniverseShowTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
            Return False
        Finally
            ' Restores the cursor on every path, including the early Exit Function.
            Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Same trimming as UpdateAccessShowTab, but the scroll range is Universe.Items_Number.
    ''' </summary>
    Friend Function UpdateUniverseShowTab() As Boolean

        Try

            'set scroll Bar parameters - doubles as count and current record
            With EZQforms.Selection_Amounts.DataGridView_Univ

                RowsDisplayed = .RowCount
                If .Visible Then
                    RowsDisplayed = .DisplayedRowCount(False)
                    If .RowCount > RowsDisplayed Then
                        ShowUniverseOnGrid(0, RowsDisplayed)
                    End If
                    .RowCount = RowsDisplayed
                End If

            End With

            With EZQforms.Selection_Amounts.VScrollBar_Univ
                .Minimum = 0
                .Maximum = CInt(Universe.Items_Number - 1)
                .SmallChange = 1
                ' One row of overlap per page, as in UpdateAccessShowTab.
                .LargeChange = RowsDisplayed - 1

            End With

            Return True

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "UpdateUniverseShowTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
            Return False
        End Try

    End Function

#End Region

#Region "Import Tab"

#Region "Excel File"


    Friend Sub PrepareImportExcelFileTab(ByVal Frm As SampleSelector_Amounts_form)

        Try
            ImportFile.FirstRowIsHeadings = (Frm.chkExcelFileHasFieldTitles.CheckState = CheckState.Checked)
            spdFields_ActiveRow = 0

            With Frm.spdExcelFileFields.Sheets(0)
                Dim SpreadGridLine As New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, EZQ_Color.Gridline)
                .HorizontalGridLine = SpreadGridLine
                .VerticalGridLine = SpreadGridLine
                .SheetCorner.Cells(0, 0).Text = "Field"
                .GrayAreaBackColor = EZQ_Color.GrayAreaBack_Spread

                'hass to be done before setting columns to disabled or it doesn't seem to hold.
                ' make the last 3 columns not visible. Used for internal tracking only.
                .Columns(10, 11).Visible = False '"Field Number"

                ' go to the default Active Cell
                .SetActiveCell(spdFields_ActiveRow, 0)

                If ImportFile.FirstRowIsHeadings = False Then

                    ' add the default field name in the column header cell [3]
                    ' if the file has no headers
                    .Cells(0, 3).Text = .Cells(0, 11).Text

                End If


            End With

            'underline the text record. There is no corresponding selection maybe that's why?
            HiLite_OnOff_Excel(spdFields_ActiveRow, True)

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "PrepareImportExcelFileTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

#End Region

#Region "Access File"

    ''' <summary>
    ''' Opens the database read-only and replaces any engine from an earlier file, then empties the
    ''' field lists so no fields from the earlier file remain.
    ''' </summary>
    Friend Sub PrepareImportAccessFileTab(ByVal Frm As SampleSelector_Amounts_form)

        Try
            'get tables and queries
            ' Set the db
            Access.DataBaseEngine = New Microsoft.Office.Interop.Access.Dao.DBEngine
            Access.DataBase = Access.DataBaseEngine.OpenDatabase(ImportFile.Path, False, True)

            ' looking for a user selection
            lblTotals2.Text = String.Empty

            lstNumberFields.Items.Clear()
            lstDescFields.Items.Clear()
            lstDescFieldsSelected.Items.Clear()

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "PrepareImportAccessFileTab"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

    ''' <summary>
    ''' FirstRecordToShow is a zero-based record index, as given by the scroll bar. The page is
    ''' moved back so it never runs past the last record.
    ''' </summary>
    Private Sub ShowRecords_Text_or_Access(ByVal FirstRecordToShow As Long, _
                                           ByVal NumRecordsToDiplay As Integer)

        ' A negative start is ignored and leaves the grid unchanged.
        If FirstRecordToShow < 0 Then Exit Sub

        Try

            Dim RecordCount As Long
            Dim bAccess As Boolean
            bAccess = ImportFile.Type = ImportType.Access

            ' get the number of records to output
            If bAccess Then
                ' This count is only complete after the MoveLast in PrepareAccessShowTab.
                RecordCount = Access.RecordSet.RecordCount
            Else
                RecordCount = ImportFile.RecordCount
            End If

            ' With fewer records than rows, all records are shown from 0. Otherwise the start is
            ' pulled back, e.g. 100 records, 24 rows, start 90 gives start 76, showing 76 to 99.
            If NumRecordsToDiplay >= RecordCount Then
                FirstRecordToShow = 0
                NumRecordsToDiplay = CInt(RecordCount)
            Else
                If FirstRecordToShow + NumRecordsToDiplay > RecordCount Then
                    FirstRecordToShow = RecordCount - NumRecordsToDiplay

                End If
            End If

            If bAccess Then
                ShowAccessDataOnGrid(FirstRecordToShow, NumRecordsToDiplay)
            Else
                ShowTextOnDataGrid(FS, FirstRecordToShow, NumRecordsToDiplay)
            End If

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "ShowRecords_Text_or_Access"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

    ''' <summary>
    ''' The caller's tab and caption go on the stack before Text is changed, so the previous caption
    ''' is what gets saved.
    ''' </summary>
    Private Sub btnBrowse_Access_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse_Access.Click

        If ComboBox_Tables_Queries.SelectedIndex >= 0 Then
            If PrepareAccessShowTab() Then
                ToTopOfTabStack(CInt(TabControl.SelectedIndex), Text, sNewWSname)
                Text = "Browse Access Data"
                TabControl.SelectTab(TabEnum.Show_Data)
                ' Called again after SelectTab because the grid is only visible now, and a hidden
                ' grid keeps its full row count.
                UpdateAccessShowTab()

                SetNavButtons(btnBack, True, btnNext, False, Nothing, False)
            End If
        Else
            Display_Dialog("You must first select a table or query.", " ", "/O")
        End If

    End Sub

    ''' <summary>
    ''' The scroll value is the first record index. Text and Access imports both go through
    ''' ShowRecords_Text_or_Access.
    ''' </summary>
    Private Sub VScrollBar_Access_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScrollBar_Access.Scroll

        If e.NewValue <> e.OldValue Then
            ShowRecords_Text_or_Access(e.NewValue, RowsDisplayed)
        End If

    End Sub

    ''' <summary>
    ''' Copies records StartingRecord onward into grid rows starting at row 0. The row headers carry
    ''' the 1-based record number.
    ''' </summary>
    Private Sub ShowAccessDataOnGrid(ByVal StartingRecord As Long, ByVal RecordsToShow As Long)

        Try

            Dim LastRecord As Long
            StartingRecord = Math.Max(0, StartingRecord)
            ' LastRecord is inclusive, e.g. start 10 with 24 rows gives 33.
            LastRecord = StartingRecord + RecordsToShow - 1

            ' this test is needed for times when records are added to the db after the initial load
            If LastRecord > CInt(Access.RecordSet.RecordCount) Then
                LastRecord = CInt(Access.RecordSet.RecordCount - 1)
                ' Keeps the page full by moving the start back, e.g. 100 records, start 90, 24
                ' rows: LastRecord 113 becomes 99 and the start becomes 76. It never goes below 0.
                StartingRecord = LastRecord - RecordsToShow + 1
                StartingRecord = Math.Max(0, StartingRecord)
            End If

            'move to starting position
            Access.RecordSet.AbsolutePosition = CInt(StartingRecord)

            With EZQforms.Selection_Amounts.DataGridView_Access

                ' GetRows reads from the current record and returns an array indexed (field, row).
                ' It can return fewer rows than asked near the end, so the loops use its bounds
                ' and not the requested count.
                Dim rows As [Object] = Access.RecordSet.GetRows(LastRecord - StartingRecord + 1)

                For intRow As Integer = 0 To rows.GetUpperBound(1)
                    ' For example record index 1233 shows as "1,234".
                    .Rows(intRow).HeaderCell.Value = (StartingRecord + intRow + 1).ToString("#,###")
                    For intCol As Integer = 0 To rows.GetUpperBound(0)
                        .Rows(intRow).Cells(intCol).Value = rows(intCol, intRow)
                    Next
                Next

            End With

        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "ShowAccessDataOnGrid"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

    ''' <summary>
    ''' Resize can fire before the grid has a handle, and the row measurement below needs one.
    ''' </summary>
    Private Sub DataGridView_Access_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_Access.Resize

        If DataGridView_Access.IsHandleCreated AndAlso DataGridView_Access.Visible _
           AndAlso DataGridView_Access.ColumnCount > 0 Then

            Try

                'set scroll Bar parameters - doubles as count and current record
                DataGridView_Access.RowCount = MaxRcdsToShow
                ShowRecords_Text_or_Access(VScrollBar_Access.Value, MaxRcdsToShow)

                RowsDisplayed = DataGridView_Access.DisplayedRowCount(False)
                DataGridView_Access.RowCount = RowsDisplayed
                VScrollBar_Access.LargeChange = RowsDisplayed - 1

            Catch ex As Exception
                Dim sMsg As String = ex.Message
                Dim lNum As Integer = Err.Number
                Dim sSource As Object = "DataGridView_Access_Resize"
                Display_Error(sMsg, lNum, sSource)
                Err.Number = lNum
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Despite the name this handles SelectedIndexChanged. All fields go to the description list;
    ''' FillNumList fills the number list with the numeric ones.
    ''' </summary>
    Private Sub ComboBox_Tables_Queries_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Tables_Queries.SelectedIndexChanged

        Try
            Access.Def = Nothing
            If RadioButton_Tables.Checked Then
                ' The radio buttons decide whether the name is looked up as a table or a query.
                Access.Def = Access.DataBase.TableDefs(ComboBox_Tables_Queries.SelectedItem)
            ElseIf RadioButton_Queries.Checked Then
                Access.Def = Access.DataBase.QueryDefs(ComboBox_Tables_Queries.SelectedItem)
            End If

            If Not IsNothing(Access.Def) Then

                ' so the sample size is zero when first shown
                Universe.Frame_Records_Number = 0

                'fill the three list boxes.
                lstNumberFields.Items.Clear()
                lstDescFields.Items.Clear()
                lstDescFieldsSelected.Items.Clear()

                ' get fields
                For Each fld As Object In Access.Def.Fields
                    lstDescFields.Items.Add(fld.Name)
                Next

            End If

            FillNumList()
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "ComboBox_Tables_Queries_TextChanged"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

    ''' <summary>
    ''' With bNumOnly False every field is listed as a possible amount field.
    ''' </summary>
    Private Sub FillNumList(Optional ByVal bNumOnly As Boolean = True)

        Try
            lstNumberFields.Items.Clear()
            For Each fld As Object In Access.Def.Fields
                If bNumOnly Then
                    If AccessFieldIsNumeric(fld) Then
                        lstNumberFields.Items.Add(fld.Name)
                    End If
                Else
                    lstNumberFields.Items.Add(fld.Name)
                End If
            Next
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim lNum As Integer = Err.Number
            Dim sSource As Object = "FillNumList"
            Display_Error(sMsg, lNum, sSource)
            Err.Number = lNum
        End Try

    End Sub

    ''' <summary>
    ''' Byte, text, date and yes/no fields are not in this list, so they are never offered as amount
    ''' fields.
    ''' </summary>
    Private Function AccessFieldIsNumeric(ByVal Fld As Microsoft.Office.Interop.Access.Dao.Field) As Boolean

        Select Case Fld.Type
            Case Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbSingle, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbDouble, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbLong, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbCurrency, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbBigInt, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbNumeric, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbDecimal, _
                 Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbFloat

                Return True
            Case Else
                Return False
        End Select

    End Function

    Private Sub RadioButton_Tables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Tables.Click

        lstNumberFields.Items.Clear()
        lstDescFields.Items.Clear()
        lstDescFieldsSelected.Items.Clear()
        ' fill the table or query combo box.
        ComboBox_Tables_Queries.Items.Clear()
        ComboBox_Tables_Queries.Text = String.Empty

        For Each td As Microsoft.Office.Interop.Access.Dao.TableDef In Access.DataBase.TableDefs
            ' Attributes = 0 keeps only plain local tables. System tables and linked tables carry
            ' attribute flags and are left out.
            If td.Attributes = 0 Then
                ComboBox_Tables_Queries.Items.Add(td.Name)
            End If
        Next

        ' Preselects the first table only when there is one.
        If ComboBox_Tables_Queries.Items.Count > 0 Then
            ComboBox_Tables_Queries.Text = ComboBox_Tables_Queries.Items(0).ToString
        End If

    End Sub

    Private Sub RadioButton_Queries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Queries.Click

        lstNumberFields.Items.Clear()
        lstDescFields.Items.Clear()
        lstDescFieldsSelected.Items.Clear()
        ' fill the table or query combo box.
        ComboBox_Tables_Queries.Items.Clear()
        ComboBox_Tables_Queries.Text = String.Empty

        For Each qd As Microsoft.Office.Interop.Access.Dao.QueryDef In Access.DataBase.QueryDefs
            ComboBox_Tables_Queries.Items.Add(qd.Name)
        Next

        If ComboBox_Tables_Queries.Items.Count > 0 Then
            ComboBox_Tables_Queries.Text = ComboBox_Tables_Queries.Items(0).ToString
        End If

    End Sub

    Private Sub btnSelectOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectOne.Click

        ' pass the two shown list boxes
        ' they are known to the routine.

        ' pass by reference so they return with the latest data.
        MoveSelectionsFromOneListToAnother(lstDescFields, lstDescFieldsSelected)

    End Sub

#End Region

#End Region

End Class
