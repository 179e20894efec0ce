Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

#Region "Form"

    'Added to disable close button in title bar
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' ORing in the extra class style keeps every style the base form already sets. The
            ' window reads CreateParams when its handle is created, so the style holds from the
            ' start.
            Dim myCp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
            Return myCp
        End Get
    End Property

    ''' <summary>
    ''' Opens the import page of ImportFile.Type (text, Access or Excel); its wizard order then runs
    ''' through the universe summary and the sampling parameters to the selected sample.
    ''' </summary>
    Friend Sub New()
        ' FormLoadedOK becomes True only at the end of the Try. An exception, or the early Exit
        ' Sub when Excel cannot open the workbook, leaves it False so the caller can tell the form
        ' is not usable.
        Try
            EZQforms.FormLoadedOK = False
            InitializeComponent()

            ' Making the main form the MDI parent keeps this wizard inside the main window. The
            ' print menus enabled below belong to that window.
            Me.MdiParent = EZQforms.Main
            ' Tab headers are cut to 1x1 so pages change only through Back and Next.
            Me.Height -= TabControl.ItemSize.Height - 1
            ' The height is reduced while ItemSize still holds the real header height. With
            ' 21-pixel headers, for example, the form loses 20 pixels, matching the 1-pixel strip
            ' that remains.
            TabControl.ItemSize = New Size(1, 1)

            ' Print to Excel starts off because no report page has been filled yet. Each toolbar
            ' button copies the enabled state of its menu item, so the two always agree.
            EnablePrintToXL = False
            With EZQforms.Main
                .mnuFilePrint.Enabled = True
                .PrintToolStripButton.Enabled = .mnuFilePrint.Enabled
                .mnuFilePrintPreview.Enabled = True
                .PrintViewToolStripButton.Enabled = .mnuFilePrintPreview.Enabled
                .mnuFilePrintXL.Enabled = True
                .ExcelToolStripButton.Enabled = .mnuFilePrintXL.Enabled
            End With

            ' MaxRcdsToShow caps how many rows the preview grids fill. RowsDisplayed starts at
            ' that cap until UpdateTextShowTab measures how many rows are actually visible.
            MaxRcdsToShow = 100
            RowsDisplayed = MaxRcdsToShow
            ' NeedToReadFile = True makes the first Next on the import page read the whole file
            ' and build the universe.
            NeedToReadFile = True
            ' ReturnTab(0).Indx holds the depth of the return stack that btnBack_Click reads. Zero
            ' means Back follows iTabOrder.
            ReturnTab(0).Indx = 0
            ' NeedToSample blocks Next on the parameters page until a sample exists. NeedToSave is
            ' False so FormClosing does not offer to save.
            With ProcFlags
                .NeedToSave = False
                .NeedToSample = True
            End With

            ' SampType is prefixed to every page title below, and the main window title names the
            ' sampling method.
            If Samp_Inf.bDUSsngl Then
                SampType = "Dollar Unit Sample Selection:  "
                EZQforms.Main.Text = "EZ-Quant Dollar Unit Sample Selection"
            Else
                SampType = "Physical Unit Sample Selection:  "
                EZQforms.Main.Text = "EZ-Quant Physical Unit Sample Selection"
            End If
            ' Pages with an empty Tag get no title. Tag is later copied into Me.Text, so each page
            ' caption carries the method.
            For Each Page As TabPage In TabControl.TabPages
                If Not String.IsNullOrEmpty(CStr(Page.Tag)) Then Page.Tag = SampType & CStr(Page.Tag)
            Next

            ' iTabOrder lists the pages Back and Next walk through. The first entry is the import
            ' page for the file type (0 text, 1 Access, 2 Excel), followed by pages 3, 4 and 5 in
            ' that order. Pages outside this list are reached only from elsewhere.
            Select Case ImportFile.Type
                Case ImportType.Access
                    iTabOrder = New Integer() {1, 3, 4, 5}
                    PrepareImportAccessFileTab(Me)
                    RadioButton_Tables.Checked = True
                    ' Setting Checked does not raise Click, so the handler is called directly to
                    ' fill the page for the tables choice.
                    RadioButton_Tables_Click(RadioButton_Tables, EventArgs.Empty)
                Case ImportType.Excel
                    iTabOrder = New Integer() {2, 3, 4, 5}
                    ' If Excel or the workbook cannot be opened, the constructor stops here with
                    ' FormLoadedOK still False.
                    If Not bInvokeExcelInput(ImportFile.Path) Then Exit Sub
                    SetExcelFieldRows(CInt(UpDown_ExcelFields.Value))
                    PrepareImportExcelFileTab(Me)
                Case Else
                    iTabOrder = New Integer() {0, 3, 4, 5}
                    ' The field count found in the file is held to 1 to 99. For example, 0 runs
                    ' gives 1 and 120 runs gives 99.
                    UpDown_TextFields.Value = Math.Max(1, Math.Min(99, TextFieldBounds().Count))
                    SetTextFieldRows(CInt(UpDown_TextFields.Value))
                    PrepareImportTextFileTab(Me)
                    ' After the page is prepared, the first-record values and widths are refreshed
                    ' without renaming the rows.
                    FillTextFieldValues(False, 0)
                    btnNumFldsTextOK.Visible = False
            End Select

            ' Sampling starts with one stratum and automatic review items. The parameters stay
            ' disabled until Next has read the universe.
            txtSmpParms_SampStrata.Text = "1"
            SetSamplingParmControls(rbtn_Auto_ReviewItems)
            DisableSamplingParms()

            ' The wizard opens on its first page in iTabOrder, with Back off because that page has
            ' no predecessor.
            TabControl.SelectTab(iTabOrder(0))
            Me.Text = CStr(TabControl.SelectedTab.Tag)
            SetNavButtons(btnBack, False, btnNext, True)

            EZQforms.FormLoadedOK = True

        Catch ex As Exception
            EZQforms.FormLoadedOK = False
            Display_Error(ex.Message, Err.Number, "Initializing form")
        End Try
    End Sub

    ''' <summary>
    ''' The save offer comes first, so it is made whatever started the close, even if the exit
    ''' confirmation is then refused.
    ''' </summary>
    Private Sub SampleSelector_Amounts_form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ProcFlags.NeedToSave Then
            If Display_Dialog("Save sample to file?", "EZ-Quant Sampling", "/Y/n") = Windows.Forms.DialogResult.Yes Then SampleFileSave(False)
        End If
        ' Only a close started by the Exit button asks to confirm.
        If CloseClicked Then
            ' The flag is cleared before the dialog. A later close that does not come from the
            ' Exit button therefore does not ask to confirm.
            CloseClicked = False
            ' Answering No cancels the close; any save already made stays on disk.
            e.Cancel = Display_Dialog("Exit sample selection application?", "EZ-Quant Sampling", "/Y/n") = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub SampleSelector_Amounts_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The steps run in order inside one Try. An exception skips the steps after it, but
        ' Finally still clears the flags and the form reference.
        Try
            If FS IsNot Nothing Then FS.Close()
            EZQforms.Main.ToolStripStatusLabel1.Text = String.Empty
            ' Emptying sEZQFile(0) means the next Save_EZQ_Sampling_File must ask for a file name
            ' again.
            ReDim sEZQFile(0)
            ClearSplan(False)
            If FormExists(EZQforms.SamplePlan) Then EZQforms.SamplePlan.Close()
            ExcelCleanUp()
        Catch
        Finally
            ProcFlags.NeedToSave = False
            ProcFlags.NeedToSample = False
            ' Clearing the EZQforms reference marks that no amounts selection form is open.
            EZQforms.Selection_Amounts = Nothing
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting CloseClicked before Close is what makes FormClosing ask for exit confirmation.
        CloseClicked = True
        Me.Close()
    End Sub

#End Region

#Region "Navigation"

    ''' <summary>
    ''' An import page reads the file into InRecord, tallies and sorts the universe; the parameters
    ''' page goes on only once the sample has been selected.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' ValidateOK starts True, so pages with no checks here (3 and 5) move on at once.
        Dim ValidateOK As Boolean = True
        Try
            Select Case TabControl.SelectedIndex
                Case 0, 1, 2
                    Dim bNewData As Boolean = NeedToReadFile
                    Select Case ImportFile.Type
                        Case ImportType.Access
                            ' Without a selected amount field no Access read is tried, and the
                            ' page stays where it is.
                            If lstNumberFields.SelectedIndex < 0 Then
                                Display_Dialog("Select the amount field.", " ", "/O")
                                Exit Sub
                            End If
                            ValidateOK = bFill_Array_Access()
                            ' bFill_Array_Access closes its record set.
                            Access.RecordSet = Nothing
                        Case ImportType.Excel
                            ValidateOK = bFill_Array_Excel()
                        Case Else
                            ValidateOK = bFill_Array_Text()
                    End Select
                    ' The universe summary and sampling reset happen only when the read succeeded
                    ' and the import settings had changed. Any earlier sample and its save state
                    ' are dropped, and the parameters are disabled again.
                    If ValidateOK And bNewData Then
                        ' A failed sort replaces ValidateOK with False, so the wizard stays on the
                        ' import page.
                        ValidateOK = bIndexSorted()
                        lbl_4_2.Text = "File:  " & ImportFile.Path & vbCrLf &
                            "Items:  " & FormatNumText(Universe.Items_Number.ToString, 0, True) & vbCrLf &
                            "Total amount (absolute):  " & FormatNumText(Universe.AbsoluteAmounts_Total.ToString, Universe.DP_Amt, True) & vbCrLf &
                            "Total amount (net):  " & FormatNumText(Universe.NetAmounts_Total.ToString, Universe.DP_Amt, True)
                        ProcFlags.NeedToSample = True
                        ProcFlags.NeedToSave = False
                        lblHiDollar_count.Text = String.Empty
                        lblHiDollar_amount.Text = String.Empty
                        lblSampUniverse_count.Text = String.Empty
                        lblSampUniverse_amount.Text = String.Empty
                        DisableSamplingParms()
                    End If
                Case 4
                    ' Page 4 holds the sampling parameters. Its OK buttons must have cleared
                    ' NeedToSample before Next may continue.
                    If ProcFlags.NeedToSample Then
                        Display_Dialog("Select the sample first:" & vbCrLf & "set the high dollar stratum and the sampling parameters and click their OK buttons.", " ", "/O")
                        ValidateOK = False
                    End If
            End Select

            If ValidateOK Then
                ' The loop stops one short of the end, so the last page has no successor. For
                ' example, with {2, 3, 4, 5} on page 3, i is 1 and page 4 opens. A page not in
                ' iTabOrder finds no match and stays.
                For i As Integer = 0 To iTabOrder.Length - 2
                    If iTabOrder(i) = TabControl.SelectedIndex Then
                        ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, iTabOrder(i + 1))
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnNext_Click")
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' A depth above zero means a report page was opened from another page. Back then goes
            ' to the index stored at that depth instead of following iTabOrder.
            Dim istk As Integer = ReturnTab(0).Indx
            ' A report page returns to the page it was opened from; others follow the tab order.
            If istk > 0 Then
                ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, ReturnTab(istk).Indx)
            Else
                ' The loop starts at 1 so the first page has no predecessor. For example, with {0,
                ' 3, 4, 5} on page 4, i is 2 and page 3 opens.
                For i As Integer = 1 To iTabOrder.Length - 1
                    If iTabOrder(i) = TabControl.SelectedIndex Then
                        ShowTab(Me, TabControl, btnBack, btnNext, btnCancel, iTabOrder, iTabOrder(i - 1))
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnBack_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Index 6 is the universe listing in DataGridView_Univ. Lower indexes are the wizard pages,
    ''' which always turn print to Excel off.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        ' The report pages set it themselves once filled.
        If TabControl.SelectedIndex < 6 Then EnablePrintToXL = False
        ' Mono sizes the listing's columns to their cells only once the grid is shown.
        If TabControl.SelectedIndex = 6 Then DataGridView_Univ.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
    End Sub

    Private Sub Tool_Show_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Close.Click
        ' Closing a shown report is the same as Back, so it returns to the page stored in
        ' ReturnTab.
        btnBack_Click(sender, New System.EventArgs)
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_PrtPvw.Click
        ' The page's toolbar reuses the main menu's handlers, so printing from here behaves the
        ' same as printing from the menu.
        EZQforms.Main.mnuFilePrintPreview_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_Prt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_Prt.Click
        EZQforms.Main.mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub

    Private Sub Tool_Show_ToXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_Show_ToXL.Click
        EZQforms.Main.mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub

    Private Sub btnSampSizer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSampSizer.Click, btnSampSizer_2.Click
        Try
            ' The new sizer form is created first and then judged by EZQforms.FormLoadedOK, the
            ' same flag this form's constructor sets. If the flag is False, the form is closed
            ' instead of shown.
            EZQforms.SampleSizer_Amounts = New SampleSizer_Amounts_form
            If EZQforms.FormLoadedOK Then
                ' This form is disabled before the sizer is shown.
                DisablePredecessorForm(Me)
                SetParent_Show_Center(EZQforms.SampleSizer_Amounts)
            Else
                EZQforms.SampleSizer_Amounts.Close()
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnSampSizer_Click")
        End Try
    End Sub

#End Region

#Region "Text file import"

    ''' <summary>
    ''' First and last display column (0-based) of each field the file shows: the fields of a
    ''' delimited file, or the runs of columns ChkFxdRecLenFile shaded alike in a fixed length file.
    ''' </summary>
    Private Function TextFieldBounds() As List(Of Point)
        ' Consecutive DataGridCol entries with the same ClrSwitch form one run, and j goes one
        ' past the end so the last run is closed. For example, shades F,F,T,T,T,F give (0,1),
        ' (2,4), (5,5). A missing or empty DataGridCol gives an empty list.
        Dim Bounds As New List(Of Point)
        If DataGridCol Is Nothing OrElse DataGridCol.Length = 0 Then Return Bounds
        Dim iStart As Integer = 0
        For j As Integer = 1 To DataGridCol.Length
            If j = DataGridCol.Length OrElse DataGridCol(j).ClrSwitch <> DataGridCol(j - 1).ClrSwitch Then
                Bounds.Add(New Point(iStart, j - 1))
                iStart = j
            End If
        Next
        Return Bounds
    End Function

    ''' <summary>
    ''' Sizes the text field grid to NumFields rows. New rows take the next field found in the
    ''' file; rows already there keep what the user set.
    ''' </summary>
    Private Sub SetTextFieldRows(ByVal NumFields As Integer)
        Try
            Dim Bounds As List(Of Point) = TextFieldBounds()
            ' OldRows is read before the resize, so only newly added rows get defaults and
            ' existing rows keep their edits.
            Dim OldRows As Integer = spdTextfileFields.Sheets(0).RowCount
            With spdTextfileFields.Sheets(0)
                ' The column layout is built only while the grid has no rows, that is, on the
                ' first call.
                If OldRows = 0 Then
                    .ColumnCount = 10
                    .ColumnHeader.Cells(0, 0).Text = "Use as"
                    .ColumnHeader.Cells(0, 1).Text = "First record"
                    .ColumnHeader.Cells(0, 2).Text = "Width"
                    .ColumnHeader.Cells(0, 3).Text = "Field name"
                    .ColumnHeader.Cells(0, 4).Text = "Start"
                    .ColumnHeader.Cells(0, 5).Text = "Stop"
                    .ColumnHeader.Cells(0, 6).Text = "Use (1/0)"
                    .Columns(0).Width = 100
                    .Columns(1).Width = 110
                    .Columns(2).Width = 55
                    .Columns(3).Width = 130
                    .Columns(4, 6).Width = 75
                    .Columns(0, 2).Locked = True
                    .Columns(0, 2).BackColor = EZQ_Color.Hdr_Back
                End If
                ' Lowering the count drops rows from the end; raising it appends rows that the
                ' loop then fills.
                .RowCount = NumFields
                For r As Integer = OldRows To NumFields - 1
                    ' Row 0 is always the amount field and every other row a description. Column 8
                    ' keeps the default name, and column 9 is the delimited field number, which
                    ' starts out as the row index.
                    .Cells(r, 0).Text = If(r = 0, "Amount", "Description")
                    .Cells(r, 8).Text = "Field " & (r + 1).ToString
                    .Cells(r, 9).Value = r
                    .Cells(r, 6).Value = 1
                    If r < Bounds.Count Then
                        ' Bounds are 0-based display columns, while Start and Stop are 1-based. A
                        ' run (0,7) becomes Start 1, Stop 8. Rows beyond the runs found keep an
                        ' empty Start, so their width comes out 0.
                        .Cells(r, 4).Value = Bounds(r).X + 1
                        .Cells(r, 5).Value = Bounds(r).Y + 1
                    End If
                Next
            End With
            ' Only the new rows get names and first-record values.
            FillTextFieldValues(True, OldRows)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetTextFieldRows")
        End Try
    End Sub

    ''' <summary>
    ''' Shows each field row's value in the first data record and its width; with bNames the rows
    ''' from FirstRow on also take their names from the title record (or the default names).
    ''' </summary>
    Private Sub FillTextFieldValues(ByVal bNames As Boolean, ByVal FirstRow As Integer)
        Try
            ' The file is opened read-only with ReadWrite sharing, so it can be read even while
            ' another handle keeps it open. The stream is closed when the Using block ends.
            Using TS As New FileStream(ImportFile.Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                ' With field titles the first record holds the names, so data starts at record 1
                ' instead of 0.
                Dim iData As Integer = If(chkTextFileHasFieldTitles.Checked, 1, 0)
                With spdTextfileFields.Sheets(0)
                    For r As Integer = FirstRow To .RowCount - 1
                        If bNames Then
                            Dim sTitle As String = String.Empty
                            If chkTextFileHasFieldTitles.Checked Then sTitle = sTextField(TS, 0, r)
                            ' A blank title, or no title record, falls back to the default name in
                            ' column 8.
                            .Cells(r, 3).Text = If(String.IsNullOrEmpty(sTitle), .Cells(r, 8).Text, sTitle)
                        End If
                        ' The first-record value is written only when a data record exists. For
                        ' example, a file with titles and one record shows none.
                        If ImportFile.RecordCount > iData Then .Cells(r, 1).Text = sTextField(TS, iData, r)
                        ' Width is Stop − Start + 1 once Start is above 0, never below 0. Start 5,
                        ' Stop 12 gives 8; Start 5, Stop 3 gives 0. Val turns text that is not a
                        ' number into 0.
                        .Cells(r, 2).Value = If(Val(.Cells(r, 4).Text) > 0, Math.Max(0, CInt(Val(.Cells(r, 5).Text)) - CInt(Val(.Cells(r, 4).Text)) + 1), 0)
                    Next
                End With
            End Using
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "FillTextFieldValues")
        End Try
    End Sub

    ''' <summary>
    ''' The text of field row Row in record RecIndex: its start to stop columns, or for a delimited
    ''' file the field numbered in hidden column 9.
    ''' </summary>
    Private Function sTextField(ByVal TS As FileStream, ByVal RecIndex As Long, ByVal Row As Integer) As String
        With spdTextfileFields.Sheets(0)
            If ImportFile.Type = ImportType.Text_Fixed Then
                ' Start and Stop in the grid are 1-based and are turned into 0-based positions for
                ' ReadBytes.
                Dim iStart As Integer = CInt(Val(.Cells(Row, 4).Text))
                Dim iStop As Integer = CInt(Val(.Cells(Row, 5).Text))
                ' A missing start or a stop before the start gives an empty value instead of
                ' reading the record.
                If iStart < 1 Or iStop < iStart Then Return String.Empty
                Return ReadBytes(TS, RecIndex, iStart - 1, iStop - 1).Trim
            Else
                ' For a delimited file the record is read with a stop of −1 and then split on the
                ' delimiter. The same steps run in ShowTextOnDataGrid and
                ' GetDescriptiveFieldValues, so all three number the fields the same way.
                Dim sRec As String = ReadBytes(TS, RecIndex, 0, -1)
                RemoveImbeddedCommas(sRec)
                Dim Flds() As String = sRec.Split(CChar(ImportFile.TextFieldDelimiter))
                Dim iFld As Integer = CInt(Val(.Cells(Row, 9).Text))
                ' A field number beyond the fields in this record gives an empty string.
                If iFld >= Flds.Length Then Return String.Empty
                ' Spaces are trimmed first, then surrounding double quotes.
                Return Flds(iFld).Trim.Trim(Chr(34))
            End If
        End With
    End Function

    ''' <summary>
    ''' Puts records FirstRecord onward into the rows of DataGridView_TextFile, one character per
    ''' column, each field at its display columns, and shades the columns of alternate fields.
    ''' </summary>
    Private Sub ShowTextOnDataGrid(ByVal TS As FileStream, ByVal FirstRecord As Long, ByVal NumRecords As Long)
        Try
            With DataGridView_TextFile
                ' Only columns with no colour get their field shade, so a highlight set by
                ' HiLite_OnOff_Text survives a refill.
                For j As Integer = 0 To .ColumnCount - 1
                    If .Columns(j).DefaultCellStyle.BackColor.IsEmpty Then .Columns(j).DefaultCellStyle.BackColor = FieldColor(j)
                Next
                Dim bDelimited As Boolean = ImportFile.Type = ImportType.Text_Delimited
                ' At most min(NumRecords, RowCount) rows are filled. Reaching the end of the file
                ' stops early and leaves the rows below unchanged.
                For i As Integer = 0 To CInt(Math.Min(NumRecords, .RowCount)) - 1
                    Dim iRec As Long = FirstRecord + i
                    If iRec >= ImportFile.RecordCount Then Exit For
                    ' The row header shows the 1-based record number, so record index 999 reads
                    ' "1,000".
                    .Rows(i).HeaderCell.Value = (iRec + 1).ToString("#,###")
                    Dim sRec As String = ReadBytes(TS, iRec, 0, -1)
                    Dim Flds() As String = Nothing
                    If bDelimited Then
                        RemoveImbeddedCommas(sRec)
                        Flds = sRec.Split(CChar(ImportFile.TextFieldDelimiter))
                    End If
                    For j As Integer = 0 To .ColumnCount - 1
                        Dim sChar As String = String.Empty
                        If bDelimited Then
                            ' In a delimited file, display column j shows character k of field f.
                            ' For a field starting at column 10, column 12 shows its third
                            ' character. Columns past the field's text, or past the record's
                            ' fields, stay blank.
                            Dim f As Integer = DataGridCol(j).Field
                            Dim k As Integer = j - DataGridCol(j).FieldStart
                            If f < Flds.Length AndAlso k < Flds(f).Length Then sChar = Flds(f).Substring(k, 1)
                        ElseIf j < sRec.Length Then
                            sChar = sRec.Substring(j, 1)
                        End If
                        .Rows(i).Cells(j).Value = sChar
                    Next
                Next
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowTextOnDataGrid")
        End Try
    End Sub

    Private Function FieldColor(ByVal j As Integer) As Color
        ' Alternate fields are shaded by their ClrSwitch, the same switch that TextFieldBounds
        ' uses to split runs.
        Return If(DataGridCol(j).ClrSwitch, EZQ_Color.Input_Back_Inactive, Color.White)
    End Function

    ''' <summary>
    ''' Gives every column of the text view its field shade, then with bOn highlights the columns
    ''' of field row Row and marks the row in the field grid.
    ''' </summary>
    Private Sub HiLite_OnOff_Text(ByVal Row As Integer, ByVal bOn As Boolean)
        Try
            ' −1 for both ends means no column is highlighted unless a fixed length row sets them.
            Dim iFirst As Integer = -1, iLast As Integer = -1
            With spdTextfileFields.Sheets(0)
                ' Every role cell is reset first, so at most the row being marked stays
                ' highlighted.
                .Cells(0, 0, .RowCount - 1, 0).BackColor = EZQ_Color.Hdr_Back
                If bOn And Row < .RowCount Then
                    .Cells(Row, 0).BackColor = EZQ_Color.Input_Back_HiLite
                    If ImportFile.Type = ImportType.Text_Fixed Then
                        ' The row's 1-based Start and Stop become 0-based display columns.
                        iFirst = CInt(Val(.Cells(Row, 4).Text)) - 1
                        iLast = CInt(Val(.Cells(Row, 5).Text)) - 1
                    End If
                End If
            End With
            With DataGridView_TextFile
                For j As Integer = 0 To .ColumnCount - 1
                    Dim bField As Boolean = (j >= iFirst And j <= iLast And iFirst >= 0)
                    ' For a delimited file the highlight covers every column whose field matches
                    ' the row's field number in column 9, whatever Start and Stop say.
                    If bOn And ImportFile.Type = ImportType.Text_Delimited Then
                        bField = DataGridCol(j).Field = CInt(Val(spdTextfileFields.Sheets(0).Cells(Row, 9).Text))
                    End If
                    ' With bOn False every column falls back to its field shade. Invalidate makes
                    ' the grid repaint with the new column styles.
                    .Columns(j).DefaultCellStyle.BackColor = If(bField, EZQ_Color.Input_Back_HiLite, FieldColor(j))
                Next
                .Invalidate()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "HiLite_OnOff_Text")
        End Try
    End Sub

    ''' <summary>
    ''' Same trimming as UpdateAccessShowTab, for the text file view.
    ''' </summary>
    Private Sub UpdateTextShowTab()
        With DataGridView_TextFile
            ' A hidden grid cannot be measured, so RowsDisplayed keeps its row count. A visible
            ' grid is cut to the rows it fully shows, at least 1, so a scroll page matches what is
            ' on screen.
            RowsDisplayed = .RowCount
            If .Visible Then
                RowsDisplayed = Math.Max(1, .DisplayedRowCount(False))
                If .RowCount > RowsDisplayed Then .RowCount = RowsDisplayed
            End If
        End With
        With VScrollBar_Text
            .Minimum = 0
            ' The scroll value is the index of the first record shown. An empty file gives a
            ' Maximum of 0.
            .Maximum = CInt(Math.Max(0, ImportFile.RecordCount - 1))
            .SmallChange = 1
            ' A page step moves one row less than a screenful, so one row stays in view. For
            ' example, 20 rows give a LargeChange of 19.
            .LargeChange = Math.Max(1, RowsDisplayed - 1)
        End With
    End Sub

    Private Sub DataGridView_TextFile_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_TextFile.VisibleChanged
        ' The page is measured again each time the grid becomes visible, but only once a file
        ' stream exists.
        If DataGridView_TextFile.Visible And FS IsNot Nothing Then UpdateTextShowTab()
    End Sub

    Private Sub DataGridView_TextFile_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_TextFile.Resize
        If Not DataGridView_TextFile.IsHandleCreated Or FS Is Nothing Then Exit Sub
        Try
            ' Refill a full page first so DisplayedRowCount can measure how many rows fit.
            DataGridView_TextFile.RowCount = CInt(Math.Min(MaxRcdsToShow, ImportFile.RecordCount))
            ShowRecords_Text_or_Access(VScrollBar_Text.Value, DataGridView_TextFile.RowCount)
            UpdateTextShowTab()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "DataGridView_TextFile_Resize")
        End Try
    End Sub

    Private Sub VScrollBar_Text_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScrollBar_Text.Scroll
        ' Redrawing happens only when the position really changed. RowsDisplayed rows are drawn
        ' from the new first record.
        If e.NewValue <> e.OldValue Then
            ShowRecords_Text_or_Access(e.NewValue, RowsDisplayed)
        End If
    End Sub

    ''' <summary>
    ''' Columns selected in the text view become the start and stop columns of the active field row
    ''' (fixed length) or the field it reads (delimited).
    ''' </summary>
    Private Sub DataGridView_TextFile_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_TextFile.SelectionChanged
        Try
            ' Only a selection the user makes in the view counts.
            If Not DataGridView_TextFile.ContainsFocus Then Exit Sub
            If DataGridView_TextFile.SelectedColumns.Count = 0 Then Exit Sub
            ' The selected column indexes come in any order, so their minimum and maximum are
            ' taken. Columns 5, 3, 4 give 3 to 5.
            Dim iFirst As Integer = Integer.MaxValue, iLast As Integer = -1
            For Each Col As DataGridViewColumn In DataGridView_TextFile.SelectedColumns
                iFirst = Math.Min(iFirst, Col.Index)
                iLast = Math.Max(iLast, Col.Index)
            Next
            DataGridView_TextFile_SelColStart = iFirst
            With spdTextfileFields.Sheets(0)
                If ImportFile.Type = ImportType.Text_Fixed Then
                    ' Fixed length: the selection becomes 1-based Start and Stop. Columns 3 to 5
                    ' give 4 and 6.
                    .Cells(spdFields_ActiveRow, 4).Value = iFirst + 1
                    .Cells(spdFields_ActiveRow, 5).Value = iLast + 1
                Else
                    ' Delimited: only the field of the first selected column counts. The row takes
                    ' that field's number and default name, and Start and Stop cover the whole
                    ' field, however much was selected.
                    .Cells(spdFields_ActiveRow, 9).Value = DataGridCol(iFirst).Field
                    .Cells(spdFields_ActiveRow, 8).Text = "Field " & (DataGridCol(iFirst).Field + 1).ToString
                    .Cells(spdFields_ActiveRow, 4).Value = DataGridCol(iFirst).FieldStart + 1
                    .Cells(spdFields_ActiveRow, 5).Value = DataGridCol(iFirst).FieldEnd + 1
                End If
            End With
            ' Any change to the field layout makes the next Next read the file again.
            NeedToReadFile = True
            ' Names are refilled from the active row to the last row, so names typed in those rows
            ' are replaced by titles or default names.
            FillTextFieldValues(True, spdFields_ActiveRow)
            HiLite_OnOff_Text(spdFields_ActiveRow, True)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "DataGridView_TextFile_SelectionChanged")
        End Try
    End Sub

    Private Sub spdTextfileFields_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles spdTextfileFields.Change
        NeedToReadFile = True
        ' Every edit marks the file for rereading, but only Start or Stop edits refresh values and
        ' widths, from this row down, without renaming.
        If e.Column = 4 Or e.Column = 5 Then
            FillTextFieldValues(False, e.Row)
            HiLite_OnOff_Text(e.Row, True)
        End If
    End Sub

    Private Sub spdTextfileFields_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdTextfileFields.LeaveCell
        ' The active row is tracked only when the cell move lands on another row, and the view
        ' highlight follows it.
        If e.NewRow <> spdFields_ActiveRow Then
            spdFields_ActiveRow = e.NewRow
            HiLite_OnOff_Text(spdFields_ActiveRow, True)
        End If
    End Sub

    Private Sub chkTextFileHasFieldTitles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTextFileHasFieldTitles.CheckedChanged
        ' Switching titles moves the first data record by one, so names and values are refilled
        ' for every row. Nothing is refilled while the grid has no rows.
        ImportFile.FirstRowIsHeadings = chkTextFileHasFieldTitles.Checked
        NeedToReadFile = True
        If spdTextfileFields.Sheets(0).RowCount > 0 Then FillTextFieldValues(True, 0)
    End Sub

    Private Sub UpDown_TextFields_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_TextFields.ValueChanged
        ' A changed count only shows the OK button. Rows are resized when the control loses focus
        ' or OK is clicked.
        btnNumFldsTextOK.Visible = True
    End Sub

    Private Sub UpDown_TextFields_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_TextFields.LostFocus, btnNumFldsTextOK.Click
        ' Hiding the button first means that whichever of LostFocus and Click comes first does the
        ' work, and the other returns here.
        If Not btnNumFldsTextOK.Visible Then Exit Sub
        btnNumFldsTextOK.Visible = False
        NeedToReadFile = True
        SetTextFieldRows(CInt(UpDown_TextFields.Value))
        ' The active row is held inside the new row count. Active row 5 with 3 fields becomes row
        ' 2.
        spdFields_ActiveRow = Math.Min(spdFields_ActiveRow, CInt(UpDown_TextFields.Value) - 1)
        HiLite_OnOff_Text(spdFields_ActiveRow, True)
    End Sub

#End Region

#Region "Access import"

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, lblAvailFields.DoubleClick
        ' Every available field is selected and then moved, so the whole list goes to the selected
        ' description fields.
        For i As Integer = 0 To lstDescFields.Items.Count - 1
            lstDescFields.SetSelected(i, True)
        Next
        MoveSelectionsFromOneListToAnother(lstDescFields, lstDescFieldsSelected)
        NeedToReadFile = True
    End Sub

    Private Sub btnDeSelectOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeSelectOne.Click, lstDescFieldsSelected.DoubleClick
        ' The selected-list double-click shares this handler and moves the highlighted items back.
        MoveSelectionsFromOneListToAnother(lstDescFieldsSelected, lstDescFields)
        NeedToReadFile = True
    End Sub

    Private Sub btnDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeSelectAll.Click, lblSelectedFields.DoubleClick
        For i As Integer = 0 To lstDescFieldsSelected.Items.Count - 1
            lstDescFieldsSelected.SetSelected(i, True)
        Next
        MoveSelectionsFromOneListToAnother(lstDescFieldsSelected, lstDescFields)
        NeedToReadFile = True
    End Sub

    Private Sub lstDescFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDescFields.DoubleClick
        ' A double-click moves the clicked field through the same handler as the select-one
        ' button.
        btnSelectOne_Click(sender, e)
        NeedToReadFile = True
    End Sub

    ''' <summary>
    ''' Lists every field of the table as a possible amount field.
    ''' </summary>
    Private Sub lstNumberFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNumberFields.DoubleClick
        FillNumList(False)
    End Sub

    Private Sub lstNumberFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNumberFields.SelectedIndexChanged
        ' Choosing another amount field changes what must be read, so Next reads the table again.
        ' No selection clears the label.
        NeedToReadFile = True
        If lstNumberFields.SelectedIndex >= 0 Then
            lblTotals2.Text = "Amount field:  " & lstNumberFields.SelectedItem.ToString
        Else
            lblTotals2.Text = String.Empty
        End If
    End Sub

#End Region

#Region "Excel import"

    ''' <summary>
    ''' Starts or attaches Excel and opens the workbook unless it is already open.
    ''' </summary>
    Friend Function bInvokeExcelInput(ByVal sPath As String) As Boolean
        Try
            ' DoEvents lets the loading label paint before Excel starts, which can take a while.
            lblExcelLoading.Visible = True
            Application.DoEvents()
            If Not bExcelObjOK() Then Return False
            Dim WB As Excel.Workbook = Nothing
            ' The workbook is looked up by file name. Only a workbook opened here is added to
            ' ExcelFilesAdded; one already open is not.
            If Not bWorkBookLoaded(Path.GetFileName(sPath), MyExcel, WB) Then
                WB = MyExcel.Workbooks.Open(sPath)
                AddWorkBookToList(WB, ExcelFilesAdded)
            End If
            ' The workbook is activated, and its name and active sheet's name are kept in
            ' sWkBkName and sWkShtName.
            WB.Activate()
            sWkBkName = WB.Name
            sWkShtName = CType(WB.ActiveSheet, Excel.Worksheet).Name
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bInvokeExcelInput")
            Return False
        Finally
            ' Finally hides the label on every path, including the Return statements.
            lblExcelLoading.Visible = False
        End Try
    End Function

    ''' <summary>
    ''' Sizes the Excel field grid to NumFields rows; new rows get their role and default name.
    ''' </summary>
    Private Sub SetExcelFieldRows(ByVal NumFields As Integer)
        Try
            With spdExcelFileFields.Sheets(0)
                ' As with the text grid, only rows added past OldRows get defaults, and the layout
                ' is built only on the first call.
                Dim OldRows As Integer = .RowCount
                If OldRows = 0 Then
                    ' Twelve columns are used: 1 and 2 hidden, 10 for the title found for a
                    ' field's range, and 11 for the default name that
                    ' chkExcelFileHasFieldTitles_CheckedChanged falls back to.
                    .ColumnCount = 12
                    .ColumnHeader.Cells(0, 0).Text = "Use as"
                    .ColumnHeader.Cells(0, 3).Text = "Field name"
                    .ColumnHeader.Cells(0, 4).Text = "Column"
                    .ColumnHeader.Cells(0, 5).Text = "First row"
                    .ColumnHeader.Cells(0, 6).Text = "Last row"
                    .ColumnHeader.Cells(0, 7).Text = "Use (1/0)"
                    .ColumnHeader.Cells(0, 8).Text = "Worksheet"
                    .ColumnHeader.Cells(0, 9).Text = "Workbook"
                    .Columns(1, 2).Visible = False
                    .Columns(0).Width = 100
                    .Columns(3).Width = 120
                    .Columns(4, 7).Width = 75
                    .Columns(8, 9).Width = 110
                    .Columns(0).Locked = True
                    .Columns(0).BackColor = EZQ_Color.Hdr_Back
                End If
                .RowCount = NumFields
                For r As Integer = OldRows To NumFields - 1
                    ' Row 0 is the amount field and the rest are descriptions. The name starts as
                    ' the default in column 11.
                    .Cells(r, 0).Text = If(r = 0, "Amount", "Description")
                    .Cells(r, 11).Text = "Field " & (r + 1).ToString
                    .Cells(r, 3).Text = .Cells(r, 11).Text
                    .Cells(r, 7).Value = 1
                Next
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetExcelFieldRows")
        End Try
    End Sub

    ''' <summary>
    ''' Marks field row Row as the active one in the Excel field grid.
    ''' </summary>
    Private Sub HiLite_OnOff_Excel(ByVal Row As Integer, ByVal bOn As Boolean)
        With spdExcelFileFields.Sheets(0)
            ' All role cells are reset first, so only the marked row stays highlighted. Nothing in
            ' the workbook changes here.
            .Cells(0, 0, .RowCount - 1, 0).BackColor = EZQ_Color.Hdr_Back
            If bOn And Row < .RowCount Then .Cells(Row, 0).BackColor = EZQ_Color.Input_Back_HiLite
        End With
    End Sub

    ''' <summary>
    ''' A click on a field row's column or row cells opens Msg_form_SetRange to mark its range in
    ''' Excel; the grid stays off until that dialog closes.
    ''' </summary>
    Private Sub spdExcelFileFields_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdExcelFileFields.CellClick
        Try
            ' Header clicks are ignored. Any cell click marks its row as active, even when no
            ' range dialog follows.
            If e.ColumnHeader Or e.RowHeader Then Exit Sub
            spdFields_ActiveRow = e.Row
            HiLite_OnOff_Excel(e.Row, True)
            ' Only the Column, First row and Last row cells (4 to 6) open the range dialog. A
            ' click on the name cell just marks the row.
            If e.Column < 4 Or e.Column > 6 Then Exit Sub
            If Not bExcelObjOK() Then Exit Sub
            NeedToReadFile = True
            EZQforms.XL_RangeMsg = New Msg_form_SetRange
            ' The field row reaches the dialog through its hidden label's text.
            EZQforms.XL_RangeMsg.lblhidden_SpdRow.Text = e.Row.ToString
            ' Excel is shown so a range can be selected in it. The grid is disabled so its rows
            ' cannot change while the dialog is open.
            MyExcel.Visible = True
            spdExcelFileFields.Enabled = False
            EZQforms.XL_RangeMsg.Show(EZQforms.Main)
            CenterInMDI(EZQforms.XL_RangeMsg)
        Catch ex As Exception
            ' If anything fails, the grid is enabled again so it is not left unusable.
            spdExcelFileFields.Enabled = True
            Display_Error(ex.Message, Err.Number, "spdExcelFileFields_CellClick")
        End Try
    End Sub

    Private Sub btnExcel_ViewInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel_ViewInput.Click
        Try
            If bExcelObjOK() Then MyExcel.Visible = True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnExcel_ViewInput_Click")
        End Try
    End Sub

    Private Sub chkExcelFileHasFieldTitles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExcelFileHasFieldTitles.CheckedChanged
        ImportFile.FirstRowIsHeadings = chkExcelFileHasFieldTitles.Checked
        NeedToReadFile = True
        With spdExcelFileFields.Sheets(0)
            ' With titles a field takes the title of its range; without, its default name.
            For r As Integer = 0 To .RowCount - 1
                ' With titles, a row takes the title from column 10 when one was found. Without
                ' titles, a name still equal to that title goes back to the default in column 11.
                ' A name the user typed differently is kept either way.
                If ImportFile.FirstRowIsHeadings And Not String.IsNullOrEmpty(.Cells(r, 10).Text) Then
                    .Cells(r, 3).Text = .Cells(r, 10).Text
                ElseIf Not ImportFile.FirstRowIsHeadings And .Cells(r, 3).Text = .Cells(r, 10).Text Then
                    .Cells(r, 3).Text = .Cells(r, 11).Text
                End If
            Next
        End With
    End Sub

    Private Sub chkIgnoreHiddenRows_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIgnoreHiddenRows.CheckedChanged
        ' Whether hidden rows are skipped changes which records are read, so the file must be read
        ' again.
        ImportFile.IgnoreHiddenRecords = chkIgnoreHiddenRows.Checked
        NeedToReadFile = True
    End Sub

    Private Sub UpDown_ExcelFields_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_ExcelFields.ValueChanged
        btnNumFldsExcelOK.Visible = True
    End Sub

    Private Sub UpDown_ExcelFields_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_ExcelFields.LostFocus, btnNumFldsExcelOK.Click
        ' As with the text grid, the first of LostFocus and OK does the resize. Rows already set
        ' up keep their values.
        If Not btnNumFldsExcelOK.Visible Then Exit Sub
        btnNumFldsExcelOK.Visible = False
        NeedToReadFile = True
        SetExcelFieldRows(CInt(UpDown_ExcelFields.Value))
    End Sub

#End Region

#Region "Selection"

    Private Sub SSDusTooBigNote()
        ' Samp_Inf.SampleSize_Recommended is read when the note is shown, so it must already hold
        ' the limit.
        Display_Dialog("For dollar unit sampling the sample size cannot exceed " &
                       FormatNumText(Samp_Inf.SampleSize_Recommended.ToString, 0, True) & "." & vbCrLf &
                       "With a larger sample, items of the sampling universe reach the sampling interval." & vbCrLf & vbCrLf &
                       "Reduce the sample size or raise the high dollar stratum.", " ", "/O")
    End Sub

    Private Sub SSTooBigNote()
        Display_Dialog("The sample size exceeds " & FormatNumText(Samp_Inf.SampleSize_Recommended.ToString, 0, True) & "," & vbCrLf &
                       "the size at which the amount per sample item equals" & vbCrLf &
                       "the largest item of the sampling universe.", " ", "/O")
    End Sub

    ''' <summary>
    ''' Copies the sampling method, strata, sample size and random start into SPlan and the open
    ''' sample plan.
    ''' </summary>
    Private Sub UpdateSamplePlan_SamplingParms()
        With SPlan
            ' iApp1 is 2 for dollar unit and 1 for physical unit sampling, matching the radio
            ' buttons set below. iApp3 is 1 (stratified) when there is more than one stratum or
            ' any high dollar item, otherwise 2 (simple).
            .iSamplTest = 1
            .iApp2 = 1
            .iApp1 = If(Samp_Inf.bDUSsngl, 2, 1)
            .iApp3 = If(Samp_Inf.NumberOfStrata > 1 Or Samp_Inf.HiDollarStratumItems > 0, 1, 2)
            .iSel1 = 1
            .iSel2 = 1
            .iSel3 = 1
            .dQty = Universe.Items_Number
            .dAmt = Universe.AbsoluteAmounts_Total
            ' The sample size comes from the ReviewItems of the last Strata entry.
            .lSmpSize = Strata(Strata.Length - 1).ReviewItems
            .sSeed = Samp_Inf.RandomStart.ToString
        End With

        ' The open sample plan form is updated only if it exists; SPlan is filled either way.
        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .rbtnTestingVar.Checked = True
                .rbtnSampling_Var.Checked = True
                .rbtnPhysUnit.Checked = (SPlan.iApp1 = 1)
                .rbtnDlrUnit.Checked = (SPlan.iApp1 = 2)
                .rbtnStratified.Checked = (SPlan.iApp3 = 1)
                .rbtnSimple.Checked = (SPlan.iApp3 = 2)
                .rbtnSelection_automated.Checked = True
                .rbtnSamplingTool_EZQ.Checked = True
                .rbtnRandomize_EZQ.Checked = True
                .txtUniverseItems.Text = SPlan.dQty.ToString
                .txtUniverseAmt.Text = SPlan.dAmt.ToString
                .txtSampleSize.Text = SPlan.lSmpSize.ToString
                .txtRandomStart.Text = SPlan.sSeed
                .SPlan_ChkTab(1)
                .SPlan_ChkTab(2)
                .SPlan_ChkTab(4)
                .SPlan_ChkTab(5)
                .SPlan_ChkTab(7)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rand_Index gets the high dollar items first, as in Sort_Index, then the other items in a
    ''' random order drawn from Unifrm (each position swapped with a later one).
    ''' </summary>
    Private Sub ScrambleOrder(ByRef Seed As Integer)
        ' Clone leaves Sort_Index in its sorted order, and only the copy is reordered.
        Rand_Index = CType(Sort_Index.Clone(), Long())
        Dim N As Long = Rand_Index.Length
        ' Positions below Strata(0).Items keep their sorted order. Each later position X swaps
        ' with a position Y from X on. If Unifrm returns values in [0, 1), Y stays within X to
        ' N−1. For N = 10, X = 4 and a draw of 0.5, Y = 4 + Int(0.5 × 6) = 7.
        For X As Long = Strata(0).Items To N - 2
            Dim Y As Long = X + CLng(Int(Unifrm(Seed) * (N - X)))
            Dim Tmp As Long = Rand_Index(X)
            Rand_Index(X) = Rand_Index(Y)
            Rand_Index(Y) = Tmp
        Next
    End Sub

    ''' <summary>
    ''' Sorts Index(Lo to Hi) by the absolute amounts of the records it points at; equal amounts
    ''' keep their record order.
    ''' </summary>
    Private Function bSort_AbsValues(ByRef Records() As InRec, ByRef Index() As Long, ByVal Lo As Long, ByVal Hi As Long,
                                     ByVal bDescending As Boolean) As Boolean
        Try
            ' A lambda cannot use a ByRef parameter, so the array is read through a local copy of
            ' the reference.
            Dim Recs() As InRec = Records
            Dim iSign As Integer = If(bDescending, -1, 1)
            ' The range Lo to Hi is inclusive, so the count is Hi − Lo + 1. Lo 0 and Hi 9 sort 10
            ' entries.
            Array.Sort(Index, CInt(Lo), CInt(Hi - Lo + 1), Comparer(Of Long).Create(
                Function(a As Long, b As Long) As Integer
                    Dim c As Integer = iSign * Math.Abs(Recs(CInt(a)).Amt).CompareTo(Math.Abs(Recs(CInt(b)).Amt))
                    ' iSign reverses only the amount comparison. Ties are always broken by
                    ' ascending record index, so equal amounts keep record order in both
                    ' directions even though Array.Sort is not stable.
                    Return If(c <> 0, c, a.CompareTo(b))
                End Function))
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bSort_AbsValues")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the description fields (Field(1) on) of record InRecord(ItemIndx) into
    ''' FieldWorkStrings(1) on, from the text file, the Access table or the workbook.
    ''' </summary>
    Private Sub GetDescriptiveFieldValues(ByVal ItemIndx As Long, ByRef FieldWorkStrings() As String)
        ' RecID is a 1-based record number; each source below turns it into its own 0-based
        ' position or row.
        Dim RecID As Long = InRecord(CInt(ItemIndx)).RecID
        Select Case ImportFile.Type
            Case ImportType.Access
                ' The record set is opened once and reused for later items. MoveLast populates the
                ' dynaset before AbsolutePosition, which is 0-based, is set.
                If Access.RecordSet Is Nothing Then
                    Access.RecordSet = Access.DataBase.OpenRecordset(Access.RecordSetString,
                                                                  Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenDynaset,
                                                                  Microsoft.Office.Interop.Access.Dao.RecordsetOptionEnum.dbReadOnly)
                    Access.RecordSet.MoveLast()
                End If
                Access.RecordSet.AbsolutePosition = CInt(RecID - 1)
                For i As Integer = 1 To Field.Length - 1
                    FieldWorkStrings(i) = Convert.ToString(Access.RecordSet.Fields(Field(i).sFldName).Value)
                Next
            Case ImportType.Excel
                For i As Integer = 1 To Field.Length - 1
                    With Field(i)
                        ' The cell row is RowStart + RecID − 1. RowStart 2 and RecID 1 give row 2.
                        ' Text returns the cell as Excel displays it.
                        FieldWorkStrings(i) = CStr(MyExcel.Workbooks(.sWrkBk).Worksheets(.sWrkSht).Cells(.RowStart + RecID - 1, .Col).Text)
                    End With
                Next
            Case ImportType.Text_Fixed
                For i As Integer = 1 To Field.Length - 1
                    ' Start and Stopp are 1-based columns and are passed 0-based. Field(0), the
                    ' amount, is skipped here and in every other branch.
                    FieldWorkStrings(i) = ReadBytes(FS, RecID - 1, Field(i).Start - 1, Field(i).Stopp - 1)
                Next
            Case Else
                Dim sRec As String = ReadBytes(FS, RecID - 1, 0, -1)
                RemoveImbeddedCommas(sRec)
                Dim Flds() As String = sRec.Split(CChar(ImportFile.TextFieldDelimiter))
                For i As Integer = 1 To Field.Length - 1
                    ' A field number beyond the record's fields gives an empty string. Only quotes
                    ' are trimmed; the caller trims spaces.
                    FieldWorkStrings(i) = If(Field(i).iFld < Flds.Length, Flds(Field(i).iFld).Trim(Chr(34)), String.Empty)
                Next
        End Select
    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' Writes the selection as an .ezq sample file that the sample evaluation reads: header,
    ''' sampling plan, strata and one line per item to review (record number, descriptions, amount,
    ''' an empty questioned amount and the dollar hit).
    ''' </summary>
    Friend Sub Save_EZQ_Sampling_File(Optional ByVal bGetFileName As Boolean = False)
        Try
            ' Nothing is written while a sample is still pending or before Spl exists.
            If ProcFlags.NeedToSample Or Spl Is Nothing Then
                Display_Dialog("There is nothing to save yet", " ", "/O")
                Exit Sub
            End If

            ' A file name is asked for when requested or when none is known yet. Cancelling, or
            ' giving a blank name, writes nothing.
            If bGetFileName Or String.IsNullOrEmpty(sEZQFile(0)) Then
                If Not bGet_EZQFile("Save", "Smp") OrElse String.IsNullOrEmpty(sEZQFile(0).Trim) Then Exit Sub
            End If

            ' QtC quotes a value and adds a comma; the last value of each line goes through QtL
            ' instead.
            Dim QtC As Func(Of String, String) = Function(S As String) """" & S & ""","
            ' StreamWriter replaces any existing file at that path.
            Using OutFile As New IO.StreamWriter(sEZQFile(0))
                ' The version written is Major.Minor.Revision; the build number is left out.
                Dim Ver As String = "Ver " & My.Application.Info.Version.Major.ToString & "." &
                    My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Revision.ToString
                If Samp_Inf.bDUSsngl Then
                    OutFile.Write(QtL("EZ-QuantS " & Ver & ", Dollar Unit Sampling, Sample Results"))
                Else
                    OutFile.Write(QtL("EZ-QuantS " & Ver & ", Physical Unit Sampling, Sample Results"))
                End If
                SPlan_WriteSettingsToFile(OutFile)

                OutFile.Write(QtL("[DATA]"))
                ' The description count includes the amount and the questioned amount.
                OutFile.Write(QtC(Strata(0).ReviewItems.ToString) & QtC(Samp_Inf.NumberOfStrata.ToString) & QtL((Field.Length + 1).ToString))
                ' Column names follow the same order as each item line: descriptions, then the
                ' amount field, then the questioned amount.
                For i As Integer = 1 To Field.Length - 1
                    OutFile.Write(QtC(Field(i).sFldName))
                Next
                OutFile.Write(QtC(Field(0).sFldName) & QtL("Questioned Amount"))

                ' Strata 1 to NumberOfStrata get one line each. Strata(0) is written only as its
                ' review count on the line above. "#.00" writes 1234.5 as 1234.50 and 0.5 as .50.
                For C As Integer = 1 To Samp_Inf.NumberOfStrata
                    OutFile.Write(QtC(If(Samp_Inf.bDUSsngl, "D/U", "P/U")) & QtC(Strata(C).ReviewItems.ToString) &
                                  QtC(Strata(C).Items.ToString) & QtL(Strata(C).TotAmount_Abs.ToString("#.00")))
                Next

                ' The array has Field.Length + 1 slots; only slots 1 to Field.Length − 1 are
                ' filled and read.
                Dim FieldWorkStrings(Field.Length) As String
                For X As Integer = 0 To Spl.Length - 1
                    Dim sLine As String = QtC(InRecord(Spl(X)).RecID.ToString)
                    ' Descriptions are read only when there are any; otherwise the line has just
                    ' the record number and amounts.
                    If Field.Length > 1 Then GetDescriptiveFieldValues(Spl(X), FieldWorkStrings)
                    For i As Integer = 1 To Field.Length - 1
                        ' Line breaks are cleared and double quotes become single quotes, so a
                        ' value cannot break the quoted field layout.
                        sLine &= QtC(sClearCarriageControls(FieldWorkStrings(i).Trim).Replace("""", "'"))
                    Next
                    ' The questioned amount is written empty, to be filled in when the sample is
                    ' evaluated.
                    sLine &= QtC(InRecord(Spl(X)).Amt.ToString) & QtC(String.Empty)
                    ' High dollar items are taken whole and have no dollar hit.
                    If Samp_Inf.bDUSsngl And X >= Strata(0).ReviewItems Then
                        sLine &= QtL(DlrHit(X).ToString)
                    Else
                        sLine &= QtL(String.Empty)
                    End If
                    OutFile.Write(sLine)
                Next
            End Using
            EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
            ' After a successful write the status bar shows the file, and closing no longer offers
            ' to save.
            ProcFlags.NeedToSave = False

        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Save_EZQ_Sampling_File")
        End Try
    End Sub

#End Region

End Class
