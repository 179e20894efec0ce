' Stand-in for the FarPoint Spread grid's sheet (FarPoint.Win.Spread.SheetView): keeps the cells of one sheet (values,
' formulas, cell types, styles), its rows and columns, headers, frozen rows/columns, selection and active cell; adds,
' removes and sorts rows, finds the last row with data, measures preferred sizes, copies/cuts/pastes cell values
' through the clipboard as tab-separated text, and works out its R1C1 formulas (with the custom functions the program
' registers) whenever a cell changes.

Imports System.Collections.Generic
Imports System.ComponentModel
Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Imitates the grid's sheet in memory. Reset builds five axes (data rows and columns, header
    ''' rows and columns, footer rows) and five areas that share them, so a row or column belongs to
    ''' each area that crosses it. The count setters and the row insert and remove methods resize
    ''' the axes, trim or shift the areas to match, and keep the active cell and selections inside
    ''' the sheet. Each edit goes through DataChanged or Changed, which tell the owner to repaint.
    ''' DataChanged also marks the formulas stale, and EnsureCalculated then works them out again
    ''' lazily, refusing to re-enter while a calculation runs.
    ''' </summary>
    Public Class SheetViewModels
        Friend ReadOnly mData As ISheetDataModel
        Friend Sub New(sheet As SheetView)
            mData = New DefaultSheetDataModel(sheet)
        End Sub
        ''' <summary>
        ''' Assigning Data does nothing in this stub, and the getter keeps returning the model built
        ''' in the constructor; in Spread, setting Models.Data replaces the sheet's data model.
        ''' </summary>
        Public Property Data As ISheetDataModel
            Get
                Return mData
            End Get
            Set(value As ISheetDataModel)
            End Set
        End Property
    End Class

    ''' <summary>The sheet's cell values seen as a data model (Clear empties a block of cells).</summary>
    Friend Class DefaultSheetDataModel
        Implements ISheetDataModel, IRangeSupport
        Private ReadOnly mSheet As SheetView
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public Sub Clear(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer) Implements IRangeSupport.Clear
            mSheet.ClearValues(row, column, rowCount, columnCount)
        End Sub
    End Class

    Public Class SheetView
        Implements ISupportInitialize

        Friend Owner As FpSpread
        Friend mRows As Axis(Of Row)
        Friend mCols As Axis(Of Column)
        Friend mHeaderRows As Axis(Of Row)
        Friend mHeaderCols As Axis(Of Column)
        Friend mFooterRows As Axis(Of Row)
        Friend mData, mColHeader, mRowHeader, mCorner, mFooter As Area
        Friend ReadOnly mSelections As New List(Of CellRange)
        Private mActiveRow, mActiveCol As Integer
        Private ReadOnly mFunctions As New Dictionary(Of String, FunctionInfo)(StringComparer.OrdinalIgnoreCase)
        Private mCalcDirty As Boolean
        Friend mHasFormulas As Boolean
        Private mCalculating As Boolean
        Private mModels As SheetViewModels

        Public Sub New()
            Reset()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Changed()
        End Sub

        ''' <summary>Back to an empty sheet with default settings.</summary>
        Public Sub Reset()
            mRows = New Axis(Of Row)(Function() New Row())
            mCols = New Axis(Of Column)(Function() New Column())
            mHeaderRows = New Axis(Of Row)(Function() New Row())
            mHeaderCols = New Axis(Of Column)(Function() New Column())
            mFooterRows = New Axis(Of Row)(Function() New Row())
            mHeaderCols.DefaultItem.Width = 40
            mData = New Area(Me, AreaKind.Data, mRows, mCols)
            mColHeader = New Area(Me, AreaKind.ColumnHeader, mHeaderRows, mCols)
            mRowHeader = New Area(Me, AreaKind.RowHeader, mRows, mHeaderCols)
            mCorner = New Area(Me, AreaKind.Corner, mHeaderRows, mHeaderCols)
            mFooter = New Area(Me, AreaKind.Footer, mFooterRows, mCols)
            mRows.Init = Sub(x)
                             x.mAxis = mRows
                             x.mAreas = {mData, mRowHeader}
                         End Sub
            mCols.Init = Sub(x)
                             x.mAxis = mCols
                             x.mAreas = {mData, mColHeader}
                         End Sub
            mHeaderRows.Init = Sub(x)
                             x.mAxis = mHeaderRows
                             x.mAreas = {mColHeader, mCorner}
                         End Sub
            mHeaderCols.Init = Sub(x)
                             x.mAxis = mHeaderCols
                             x.mAreas = {mRowHeader, mCorner}
                         End Sub
            mFooterRows.Init = Sub(x)
                             x.mAxis = mFooterRows
                             x.mAreas = {mFooter}
                         End Sub
            mRows.DefaultItem.mAxis = mRows
            mCols.DefaultItem.mAxis = mCols
            mHeaderRows.DefaultItem.mAxis = mHeaderRows
            mHeaderCols.DefaultItem.mAxis = mHeaderCols
            mRows.Count = 500
            mCols.Count = 26
            mHeaderRows.Count = 1
            mHeaderCols.Count = 1
            mSelections.Clear()
            mActiveRow = 0 : mActiveCol = 0
            mFunctions.Clear()
            mModels = New SheetViewModels(Me)
            _ColumnHeader = New ColumnHeader(Me)
            _RowHeader = New RowHeader(Me)
            _SheetCorner = New SheetCorner(Me)
            _ColumnFooter = New ColumnFooter(Me)
            _FilterBar = New FilterBar()
            DefaultStyle = New StyleInfo()
            FrozenRowCount = 0 : FrozenColumnCount = 0
            StartingRowNumber = 1
            AutoCalculation = True
            OperationMode = OperationMode.Normal
            PrintInfo = New PrintInfo()
            HorizontalGridLine = New GridLine(GridLineType.Flat, Color.LightGray)
            VerticalGridLine = New GridLine(GridLineType.Flat, Color.LightGray)
            GrayAreaBackColor = SystemColors.ControlDark
            mCalcDirty = True
            mHasFormulas = False
            Changed()
        End Sub

        ' ---------------- plain settings ----------------
        Public Property SheetName As String = "Sheet1"
        Public Property ReferenceStyle As ReferenceStyle
        Public Property ActiveSkin As SheetSkin
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine
        Public Property SelectionStyle As SelectionStyles
        Public Property GrayAreaBackColor As Color
        Public Property ShowRowSelector As Boolean
        Public Property OperationMode As OperationMode
        Public Property AutoCalculation As Boolean
        Public Property PrintInfo As PrintInfo
        Public Property StartingRowNumber As Integer
        Public Property RowHeaderAutoText As HeaderAutoText = HeaderAutoText.Numbers
        Public Property FilterBarHeaderStyle As New StyleInfo
        Public Property ColumnFooterSheetCornerStyle As New StyleInfo

        Public ReadOnly Property ColumnHeader As ColumnHeader
        Public ReadOnly Property RowHeader As RowHeader
        Public ReadOnly Property SheetCorner As SheetCorner
        Public ReadOnly Property ColumnFooter As ColumnFooter
        Public ReadOnly Property FilterBar As FilterBar

        Public Property DefaultStyle As StyleInfo
            Get
                Return mData.DefaultStyle
            End Get
            Set(value As StyleInfo)
                ColumnHeader.CopyStyle(value, mData.DefaultStyle)
                Changed()
            End Set
        End Property

        Public Property SheetCornerStyle As StyleInfo
            Get
                Return mCorner.DefaultStyle
            End Get
            Set(value As StyleInfo)
                ColumnHeader.CopyStyle(value, mCorner.DefaultStyle)
            End Set
        End Property

        Private mFrozenRows, mFrozenCols As Integer
        Public Property FrozenRowCount As Integer
            Get
                Return mFrozenRows
            End Get
            Set(value As Integer)
                mFrozenRows = Math.Max(0, value) : Changed()
            End Set
        End Property
        Public Property FrozenColumnCount As Integer
            Get
                Return mFrozenCols
            End Get
            Set(value As Integer)
                mFrozenCols = Math.Max(0, value) : Changed()
            End Set
        End Property

        Public ReadOnly Property Models As SheetViewModels
            Get
                Return mModels
            End Get
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(mData)
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mRows)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mCols)
            End Get
        End Property

        ' ---------------- counts ----------------
        Public Property RowCount As Integer
            Get
                Return mRows.Count
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                mRows.Count = value
                mData.TrimRows(value)
                mRowHeader.TrimRows(value)
                ClampActive()
                DataChanged()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return mCols.Count
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                mCols.Count = value
                mData.TrimColumns(value)
                mColHeader.TrimColumns(value)
                mFooter.TrimColumns(value)
                ClampActive()
                DataChanged()
            End Set
        End Property

        Public Property ColumnHeaderRowCount As Integer
            Get
                Return mHeaderRows.Count
            End Get
            Set(value As Integer)
                mHeaderRows.Count = Math.Max(0, value)
                mColHeader.TrimRows(mHeaderRows.Count)
                mCorner.TrimRows(mHeaderRows.Count)
                Changed()
            End Set
        End Property

        Public Property RowHeaderColumnCount As Integer
            Get
                Return mHeaderCols.Count
            End Get
            Set(value As Integer)
                mHeaderCols.Count = Math.Max(0, value)
                mRowHeader.TrimColumns(mHeaderCols.Count)
                mCorner.TrimColumns(mHeaderCols.Count)
                Changed()
            End Set
        End Property

        ' ---------------- active cell and selection ----------------
        Public Property ActiveRowIndex As Integer
            Get
                Return mActiveRow
            End Get
            Set(value As Integer)
                SetActiveCell(value, mActiveCol)
            End Set
        End Property

        ''' <summary>
        ''' This is read-only in this stub, so the column moves only through SetActiveCell; in
        ''' Spread, ActiveColumnIndex can also be set directly.
        ''' </summary>
        Public ReadOnly Property ActiveColumnIndex As Integer
            Get
                Return mActiveCol
            End Get
        End Property

        ''' <summary>Moves the active cell; the selection becomes that cell.</summary>
        Public Sub SetActiveCell(row As Integer, column As Integer)
            mActiveRow = Math.Max(0, row)
            mActiveCol = Math.Max(0, column)
            mSelections.Clear()
            If mActiveRow < RowCount AndAlso mActiveCol < ColumnCount Then mSelections.Add(New CellRange(mActiveRow, mActiveCol, 1, 1))
            If Owner IsNot Nothing Then Owner.ActiveCellMoved(Me)
            Changed()
        End Sub

        Friend Sub SetActiveOnly(row As Integer, column As Integer)
            mActiveRow = row : mActiveCol = column
        End Sub

        Private Sub ClampActive()
            If mActiveRow >= RowCount Then mActiveRow = Math.Max(0, RowCount - 1)
            If mActiveCol >= ColumnCount Then mActiveCol = Math.Max(0, ColumnCount - 1)
            For i As Integer = mSelections.Count - 1 To 0 Step -1
                If mSelections(i).Row >= RowCount OrElse mSelections(i).Column >= ColumnCount Then mSelections.RemoveAt(i)
            Next
        End Sub

        Public ReadOnly Property SelectionCount As Integer
            Get
                Return mSelections.Count
            End Get
        End Property

        Public Function GetSelection(index As Integer) As CellRange
            If index < 0 OrElse index >= mSelections.Count Then Return Nothing
            Return mSelections(index)
        End Function

        Friend Sub SetSelection(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            mSelections.Clear()
            If RowCount = 0 OrElse ColumnCount = 0 Then Return
            Dim a As Integer = Math.Max(0, Math.Min(r1, r2)), b As Integer = Math.Min(RowCount - 1, Math.Max(r1, r2))
            Dim c As Integer = Math.Max(0, Math.Min(c1, c2)), d As Integer = Math.Min(ColumnCount - 1, Math.Max(c1, c2))
            mSelections.Add(New CellRange(a, c, b - a + 1, d - c + 1))
            Changed()
        End Sub

        ''' <summary>First selected block as (row, column, last row, last column), clipped to the sheet; the active cell if nothing is selected.</summary>
        Friend Function SelectionBounds(ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer) As Boolean
            Dim cr As CellRange = GetSelection(0)
            If cr Is Nothing Then
                r1 = mActiveRow : c1 = mActiveCol : r2 = r1 : c2 = c1
            Else
                r1 = If(cr.Row < 0, 0, cr.Row) : c1 = If(cr.Column < 0, 0, cr.Column)
                r2 = If(cr.Row < 0 OrElse cr.RowCount < 0, RowCount - 1, cr.Row + cr.RowCount - 1)
                c2 = If(cr.Column < 0 OrElse cr.ColumnCount < 0, ColumnCount - 1, cr.Column + cr.ColumnCount - 1)
            End If
            r2 = Math.Min(r2, RowCount - 1) : c2 = Math.Min(c2, ColumnCount - 1)
            Return r1 <= r2 AndAlso c1 <= c2
        End Function

        Friend Function IsSelected(r As Integer, c As Integer) As Boolean
            For Each s In mSelections
                Dim inRows As Boolean = s.Row < 0 OrElse s.RowCount < 0 OrElse (r >= s.Row AndAlso r < s.Row + s.RowCount)
                Dim inCols As Boolean = s.Column < 0 OrElse s.ColumnCount < 0 OrElse (c >= s.Column AndAlso c < s.Column + s.ColumnCount)
                If inRows AndAlso inCols Then Return True
            Next
            Return False
        End Function

        ' ---------------- rows ----------------
        ''' <summary>Inserts count empty rows before row; the rows below move down.</summary>
        Public Sub AddRows(row As Integer, count As Integer)
            If count <= 0 Then Return
            row = Math.Max(0, Math.Min(row, RowCount))
            mRows.Insert(row, count)
            mData.InsertRows(row, count)
            mRowHeader.InsertRows(row, count)
            DataChanged()
        End Sub

        ''' <summary>Removes count rows from row on; the rows below move up.</summary>
        Public Sub RemoveRows(row As Integer, count As Integer)
            If count <= 0 OrElse row < 0 OrElse row >= RowCount Then Return
            count = Math.Min(count, RowCount - row)
            mRows.Remove(row, count)
            mData.RemoveRows(row, count)
            mRowHeader.RemoveRows(row, count)
            ClampActive()
            DataChanged()
        End Sub

        ''' <summary>The last row holding a value or formula; -1 when the sheet has none.</summary>
        Public Function GetLastNonEmptyRow(flags As NonEmptyItemFlag) As Integer
            For r As Integer = Math.Min(RowCount, mData.StoredRowCount) - 1 To 0 Step -1
                Dim d As Dictionary(Of Integer, CellData) = mData.RowCells(r)
                If d IsNot Nothing Then
                    For Each kv In d
                        If kv.Key < ColumnCount Then
                            If (flags And NonEmptyItemFlag.Data) <> 0 AndAlso kv.Value.bHasData Then Return r
                            If (flags And NonEmptyItemFlag.Note) <> 0 AndAlso Not String.IsNullOrEmpty(kv.Value.Note) Then Return r
                            If (flags And NonEmptyItemFlag.Style) <> 0 AndAlso kv.Value.Style IsNot Nothing Then Return r
                        End If
                    Next
                End If
            Next
            Return -1
        End Function

        ''' <summary>Sorts the rows (byRows) or columns of a block by the keys given, moving whole cells.</summary>
        Public Sub SortRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, byRows As Boolean, sortInfo As SortInfo())
            If sortInfo Is Nothing OrElse sortInfo.Length = 0 Then Return
            EnsureCalculated()
            ' a line is a row (byRows) or a column; its cells run across the other direction
            Dim first As Integer = If(byRows, row, column), across As Integer = If(byRows, column, row)
            Dim acrossCount As Integer = If(byRows, columnCount, rowCount)
            Dim lines As List(Of Integer) = Enumerable.Range(first, If(byRows, rowCount, columnCount)).ToList()
            Dim order As List(Of Integer) = StableSort(lines, Function(a, b) CompareLines(a, b, sortInfo, byRows))
            Dim saved As New List(Of CellData())
            For Each l In order
                saved.Add(Enumerable.Range(across, acrossCount).Select(Function(k) If(byRows, mData.Peek(l, k), mData.Peek(k, l))).ToArray())
            Next
            For i As Integer = 0 To saved.Count - 1
                For k As Integer = 0 To acrossCount - 1
                    If byRows Then mData.SetData(first + i, across + k, saved(i)(k)) Else mData.SetData(across + k, first + i, saved(i)(k))
                Next
            Next
            DataChanged()
        End Sub

        Private Shared Function StableSort(items As List(Of Integer), cmp As Func(Of Integer, Integer, Integer)) As List(Of Integer)
            Dim idx As New List(Of Integer)(items)
            Dim pos As New Dictionary(Of Integer, Integer)
            For i As Integer = 0 To items.Count - 1
                pos(items(i)) = i
            Next
            idx.Sort(Function(a, b)
                         Dim k As Integer = cmp(a, b)
                         If k <> 0 Then Return k
                         Return pos(a).CompareTo(pos(b))
                     End Function)
            Return idx
        End Function

        Private Function CompareLines(a As Integer, b As Integer, keys As SortInfo(), byRows As Boolean) As Integer
            For Each k In keys
                If k Is Nothing Then Continue For
                Dim va As Object = If(byRows, mData.Peek(a, k.Index), mData.Peek(k.Index, a))
                Dim vb As Object = If(byRows, mData.Peek(b, k.Index), mData.Peek(k.Index, b))
                Dim x As Object = If(va Is Nothing, Nothing, DirectCast(va, CellData).Value)
                Dim y As Object = If(vb Is Nothing, Nothing, DirectCast(vb, CellData).Value)
                Dim xEmpty As Boolean = x Is Nothing OrElse (TypeOf x Is String AndAlso CStr(x).Trim.Length = 0)
                Dim yEmpty As Boolean = y Is Nothing OrElse (TypeOf y Is String AndAlso CStr(y).Trim.Length = 0)
                Dim r As Integer
                If xEmpty OrElse yEmpty Then
                    ' empty cells go last whichever the direction
                    If xEmpty AndAlso yEmpty Then Continue For
                    Return If(xEmpty, 1, -1)
                End If
                r = CalcEvaluator.CompareValues(x, y)
                If r <> 0 Then Return If(k.Ascending, r, -r)
            Next
            Return 0
        End Function

        ' ---------------- clipboard ----------------
        ''' <summary>Puts the block's shown texts on the clipboard, tab-separated, one line per row.</summary>
        Public Sub ClipboardCopy(range As CellRange)
            Dim r1, c1, r2, c2 As Integer
            If range Is Nothing Then
                If Not SelectionBounds(r1, c1, r2, c2) Then Return
            Else
                r1 = Math.Max(0, range.Row) : c1 = Math.Max(0, range.Column)
                r2 = If(range.Row < 0 OrElse range.RowCount < 0, RowCount - 1, range.Row + range.RowCount - 1)
                c2 = If(range.Column < 0 OrElse range.ColumnCount < 0, ColumnCount - 1, range.Column + range.ColumnCount - 1)
            End If
            CopyBlock(r1, c1, r2, c2)
        End Sub

        Friend Sub CopyBlock(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Dim sb As New Text.StringBuilder
            For r As Integer = r1 To Math.Min(r2, RowCount - 1)
                For c As Integer = c1 To Math.Min(c2, ColumnCount - 1)
                    If c > c1 Then sb.Append(vbTab)
                    sb.Append(mData.GetText(r, c))
                Next
                sb.Append(Environment.NewLine)
            Next
            If sb.Length > 0 Then Clipboard.SetText(sb.ToString())
        End Sub

        ''' <summary>Copies the selection to the clipboard and empties its cells.</summary>
        Public Sub ClipboardCut()
            If Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then Owner.PerformAction(SpreadActions.ClipboardCut) : Return
            Dim r1, c1, r2, c2 As Integer
            If Not SelectionBounds(r1, c1, r2, c2) Then Return
            CopyBlock(r1, c1, r2, c2)
            Dim edit As New CellEditAction(Me)
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    If Not mData.GetLocked(r, c) Then edit.SetCell(r, c, Nothing, True)
                Next
            Next
            edit.Finish()
        End Sub

        ''' <summary>Empties a block's values as the grid's Delete key does: its editable cells, as one edit the grid can undo.</summary>
        Public Sub ClearRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            ' This stub ignores dataOnly and only empties the values of unlocked cells, through
            ' the owning control's edit, so the sheet must have an Owner; in Spread, ClearRange
            ' with dataOnly False also clears the cells' formatting.
            Owner.UserEdit(Me, Math.Max(0, row), Math.Max(0, column), If(row < 0, Me.RowCount, row + rowCount) - 1, If(column < 0, Me.ColumnCount, column + columnCount) - 1, Nothing, True)
        End Sub

        ''' <summary>Writes the clipboard's tab-separated text into the cells from the active cell on.</summary>
        Public Sub ClipboardPaste(options As ClipboardPasteOptions)
            ' This stub never reads options and pastes only the clipboard's plain text as values;
            ' in Spread the options choose whether values, formulas or formatting are pasted.
            If Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then Owner.PerformAction(SpreadActions.ClipboardPasteValues) : Return
            If Not Clipboard.ContainsText() Then Return
            Dim text As String = Clipboard.GetText()
            Dim lines As String() = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            Dim n As Integer = lines.Length
            If n > 0 AndAlso lines(n - 1).Length = 0 Then n -= 1
            Dim r0, c0, r2, c2 As Integer
            SelectionBounds(r0, c0, r2, c2)
            Dim edit As New CellEditAction(Me)
            For i As Integer = 0 To n - 1
                Dim parts As String() = lines(i).Split(ChrW(9))
                For j As Integer = 0 To parts.Length - 1
                    Dim r As Integer = r0 + i, c As Integer = c0 + j
                    If r < RowCount AndAlso c < ColumnCount AndAlso Not mData.GetLocked(r, c) Then edit.SetCell(r, c, parts(j), False)
                Next
            Next
            edit.Finish()
            SetSelection(r0, c0, Math.Min(RowCount - 1, r0 + n - 1), c0 + Math.Max(0, MaxParts(lines, n) - 1))
        End Sub

        Private Shared Function MaxParts(lines As String(), n As Integer) As Integer
            Dim m As Integer = 0
            For i As Integer = 0 To n - 1
                m = Math.Max(m, lines(i).Split(ChrW(9)).Length)
            Next
            Return m
        End Function

        ''' <summary>Empties the values and formulas of a block (styles stay).</summary>
        Friend Sub ClearValues(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            If row < 0 Then row = 0 : rowCount = Me.RowCount
            If column < 0 Then column = 0 : columnCount = Me.ColumnCount
            For r As Integer = row To Math.Min(row + rowCount, Me.RowCount) - 1
                For c As Integer = column To Math.Min(column + columnCount, Me.ColumnCount) - 1
                    Dim d As CellData = mData.Peek(r, c)
                    If d IsNot Nothing Then
                        d.Value = Nothing : d.Formula = Nothing : d.Computed = False
                    End If
                Next
            Next
            DataChanged()
        End Sub

        ' ---------------- sizes ----------------
        Public Function GetRowHeight(row As Integer) As Single
            Return mRows.Item(row).Height
        End Function

        Public Function GetPreferredColumnWidth(column As Integer) As Single
            Return mCols.Item(column).GetPreferredWidth()
        End Function

        Public Function GetPreferredRowHeight(row As Integer) As Single
            Return mRows.Item(row).GetPreferredHeight()
        End Function

        Public Function GetPreferredCellSize(row As Integer, column As Integer) As Size
            Dim s As SizeF = MeasureCell(mData, row, column, False)
            Return New Size(CInt(Math.Ceiling(s.Width)), CInt(Math.Ceiling(s.Height)))
        End Function

        Friend Function MeasureCell(a As Area, r As Integer, c As Integer, wrapToWidth As Boolean) As SizeF
            Dim text As String = a.GetText(r, c)
            Dim f As Font = a.GetFont(r, c)
            Dim ct As EditBaseCellType = TryCast(a.GetCellType(r, c), EditBaseCellType)
            Dim wrap As Boolean = ct IsNot Nothing AndAlso ct.WordWrap
            Dim sz As Size
            If String.IsNullOrEmpty(text) Then
                sz = New Size(0, TextRenderer.MeasureText("X", f).Height)
            ElseIf wrap AndAlso wrapToWidth AndAlso c < a.ColAxis.Count Then
                Dim w As Integer = CInt(a.ColAxis.Item(c).Width) - 4
                sz = TextRenderer.MeasureText(text, f, New Size(Math.Max(8, w), Integer.MaxValue), TextFormatFlags.WordBreak)
            Else
                sz = TextRenderer.MeasureText(text, f)
            End If
            Return New SizeF(sz.Width + 6, sz.Height + 4)
        End Function

        Friend Function PreferredRowHeight(a As Area, r As Integer) As Single
            Dim h As Single = 0
            For c As Integer = 0 To a.ColumnCount - 1
                h = Math.Max(h, MeasureCell(a, r, c, True).Height)
            Next
            Return h
        End Function

        Friend Function PreferredColumnWidth(a As Area, c As Integer) As Single
            Dim w As Single = 0
            For r As Integer = 0 To Math.Min(a.RowCount, a.StoredRowCount) - 1
                If a.Peek(r, c) Is Nothing Then Continue For
                Dim ct As EditBaseCellType = TryCast(a.GetCellType(r, c), EditBaseCellType)
                If ct IsNot Nothing AndAlso ct.WordWrap Then
                    ' a wrapping cell needs room for its longest word
                    Dim f As Font = a.GetFont(r, c)
                    For Each word In a.GetText(r, c).Split(New Char() {" "c, ChrW(13), ChrW(10), ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
                        w = Math.Max(w, TextRenderer.MeasureText(word, f).Width + 6)
                    Next
                Else
                    w = Math.Max(w, MeasureCell(a, r, c, False).Width)
                End If
            Next
            Return w
        End Function

        ' ---------------- formulas ----------------
        Public Sub AddCustomFunction(f As FunctionInfo)
            If f Is Nothing Then Return
            mFunctions(f.Name) = f
            DataChanged()
        End Sub

        Friend Function FindFunction(name As String) As FunctionInfo
            Dim f As FunctionInfo = Nothing
            mFunctions.TryGetValue(name, f)
            Return f
        End Function

        Public Sub SetFormula(row As Integer, column As Integer, value As String)
            Cells(row, column).Formula = value
        End Sub

        ''' <summary>A value changed: formulas are worked out again before the next read, and the grid repaints.</summary>
        Friend Sub DataChanged()
            mCalcDirty = True
            Changed()
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.SheetChanged(Me)
        End Sub

        Friend Sub EnsureCalculated()
            If Not mCalcDirty OrElse mCalculating Then Return
            If Not mHasFormulas Then mCalcDirty = False : Return
            mCalculating = True
            Try
                mCalcDirty = False
                Dim ev As New CalcEvaluator(Me)
                ev.CalculateAll()
            Finally
                mCalculating = False
            End Try
        End Sub

        Friend Function ColumnFormula(c As Integer) As String
            Dim col As Column = mCols.Peek(c)
            If col Is Nothing Then Return Nothing
            Return col.mFormula
        End Function
    End Class

End Namespace
