' Stand-in for the FarPoint Spread grid control (FarPoint.Win.Spread.FpSpread): a Windows Forms control that paints
' its active sheet (column and row headers, cells with their formatted text, frozen rows and columns, selection, the
' active cell), scrolls, selects with the mouse and keyboard, lets the user type into unlocked cells (an in-place
' editor drawn by the grid; Enter/Tab/arrows commit, Escape cancels), performs the actions its input maps bind to
' keys (navigation, clipboard, clear, undo/redo, editing), raises the grid events the programs handle, and prints
' a sheet through a PrintDocument (with a preview dialog when asked). Skins, renderers and scroll-bar looks are kept
' as plain properties and not drawn.

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.UndoRedo

Namespace FarPoint.Win.Spread

    Public Class SheetViewCollection
        Implements IEnumerable
        Private ReadOnly mOwner As FpSpread
        Private ReadOnly mList As New List(Of SheetView)
        Friend Sub New(owner As FpSpread)
            mOwner = owner
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return mList(index)
            End Get
        End Property
        Friend ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
        Friend Sub Add(sheet As SheetView)
            sheet.Owner = mOwner
            mList.Add(sheet)
            mOwner.Invalidate()
        End Sub
        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                Add(s)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event SelectionChanged As EventHandler(Of SelectionChangedEventArgs)
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event PrintPreviewShowing As EventHandler(Of PrintPreviewShowingEventArgs)
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)
        Public Event SubEditorOpening As EventHandler(Of SubEditorOpeningEventArgs)

        Private ReadOnly mSheets As SheetViewCollection
        Private mActiveSheet As SheetView
        Private ReadOnly mView As SpreadView
        Private ReadOnly mUndo As UndoManager
        Private ReadOnly mVBar As New VScrollBar()
        Private ReadOnly mHBar As New HScrollBar()
        Private mTopRow, mLeftCol As Integer
        Private mFocusedMap, mAncestorMap As InputMap
        Private mPreview As PrintPreviewDialog
        Private mBorderStyle As BorderStyle = BorderStyle.Fixed3D
        ' in-place editor
        Private mEditing As Boolean
        Private mEditText As String = ""
        Private mCaret As Integer
        Private mEditRow, mEditCol As Integer
        ' mouse selection
        Private mAnchorRow, mAnchorCol As Integer
        Private mDragging As Boolean
        Private mDragKind As Integer   ' 0 cells, 1 rows (row header), 2 columns (column header)

        Public Sub New()
            mSheets = New SheetViewCollection(Me)
            mView = New SpreadView(Me)
            mUndo = New UndoManager(mView)
            HorizontalScrollBar = New SpreadScrollBar() With {.Bar = mHBar}
            VerticalScrollBar = New SpreadScrollBar() With {.Bar = mVBar}
            NamedStyles = New NamedStyleCollection()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable Or ControlStyles.ResizeRedraw, True)
            TabStop = True
            BackColor = SystemColors.ControlDark
            mVBar.Dock = DockStyle.Right
            mHBar.Dock = DockStyle.Bottom
            mVBar.Visible = False
            mHBar.Visible = False
            mVBar.TabStop = False
            mHBar.TabStop = False
            Controls.Add(mVBar)
            Controls.Add(mHBar)
            AddHandler mVBar.Scroll, Sub(s, e)
                                         mTopRow = e.NewValue
                                         Invalidate()
                                     End Sub
            AddHandler mHBar.Scroll, Sub(s, e)
                                         mLeftCol = e.NewValue
                                         Invalidate()
                                     End Sub
            mFocusedMap = DefaultFocusedMap()
            mAncestorMap = DefaultAncestorMap()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ' ---------------- plain properties ----------------
        Public ReadOnly Property HorizontalScrollBar As SpreadScrollBar
        Public ReadOnly Property VerticalScrollBar As SpreadScrollBar
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property FocusRenderer As Object
        Public Property Skin As SpreadSkin
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property AllowCellOverflow As Boolean
        Public ReadOnly Property NamedStyles As NamedStyleCollection

        Public Property BorderStyle As BorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(value As BorderStyle)
                mBorderStyle = value : Invalidate()
            End Set
        End Property

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return mSheets
            End Get
        End Property

        Public Property ActiveSheet As SheetView
            Get
                If mActiveSheet Is Nothing AndAlso mSheets.Count > 0 Then mActiveSheet = mSheets(0)
                Return mActiveSheet
            End Get
            Set(value As SheetView)
                EndEdit(True)
                mActiveSheet = value
                mTopRow = 0 : mLeftCol = 0
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property UndoManager As UndoManager
            Get
                Return mUndo
            End Get
        End Property

        Public Function GetInputMap(mode As InputMapMode) As InputMap
            Return If(mode = InputMapMode.WhenFocused, mFocusedMap, mAncestorMap)
        End Function

        ''' <summary>
        ''' In this stub opMode is ignored and there is one map per InputMapMode, unlike Spread,
        ''' which keeps separate input maps for each OperationMode.
        ''' </summary>
        Public Sub SetInputMap(mode As InputMapMode, opMode As OperationMode, map As InputMap)
            If map Is Nothing Then Return
            If mode = InputMapMode.WhenFocused Then mFocusedMap = map Else mAncestorMap = map
        End Sub

        Public Sub SetPrintPreview(dlg As PrintPreviewDialog)
            mPreview = dlg
        End Sub

        ''' <summary>Scrolls so that the active cell shows at the given place.</summary>
        Public Sub ShowActiveCell(v As VerticalPosition, h As HorizontalPosition)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing Then Return
            ' Only Top and Left place the active cell exactly in this stub; any other position
            ' just scrolls it into view, unlike Spread, which can also put it at the centre or at
            ' the bottom or right edge.
            If v = VerticalPosition.Top Then mTopRow = Math.Max(sv.FrozenRowCount, sv.ActiveRowIndex) Else EnsureVisible(sv.ActiveRowIndex, sv.ActiveColumnIndex)
            If h = HorizontalPosition.Left Then mLeftCol = Math.Max(sv.FrozenColumnCount, sv.ActiveColumnIndex)
            Invalidate()
        End Sub

        ''' <summary>
        ''' Both viewport indexes are ignored in this stub, which has a single viewport, unlike
        ''' Spread, which sets the left column of the named viewport only.
        ''' </summary>
        Public Sub SetViewportLeftColumn(rowViewportIndex As Integer, columnViewportIndex As Integer, column As Integer)
            mLeftCol = Math.Max(0, column)
            Invalidate()
        End Sub

        ''' <summary>
        ''' The body is empty in this stub, which has a single viewport, unlike Spread, which makes
        ''' the given viewport the active one.
        ''' </summary>
        Public Sub SetActiveViewport(rowViewportIndex As Integer, columnViewportIndex As Integer, column As Integer)
        End Sub

        ' ---------------- notifications from the sheet ----------------
        Private mInvalidatePending As Boolean
        Friend Sub SheetChanged(sheet As SheetView)
            If sheet Is ActiveSheet AndAlso Not mInvalidatePending Then
                mInvalidatePending = True
                Invalidate()
            End If
        End Sub

        Friend Sub ActiveCellMoved(sheet As SheetView)
            If sheet IsNot ActiveSheet Then Return
            If mEditing AndAlso Not mCommitting Then EndEdit(False)
            If sheet.ActiveRowIndex < sheet.RowCount AndAlso sheet.ActiveColumnIndex < sheet.ColumnCount Then EnsureVisible(sheet.ActiveRowIndex, sheet.ActiveColumnIndex)
        End Sub

        ' ---------------- layout ----------------
        Private Structure Band
            Dim Index As Integer
            Dim Pos As Integer
            Dim Size As Integer
        End Structure

        Private ReadOnly Property BorderWidth As Integer
            Get
                Return If(mBorderStyle = BorderStyle.None, 0, If(mBorderStyle = BorderStyle.FixedSingle, 1, 2))
            End Get
        End Property

        Private Function RowHeaderWidth(sv As SheetView) As Integer
            If Not sv.RowHeader.Visible Then Return 0
            Dim w As Integer = 0
            For i As Integer = 0 To sv.RowHeaderColumnCount - 1
                Dim c As Column = sv.mHeaderCols.Item(i)
                If c.Visible Then w += CInt(c.Width)
            Next
            Return w
        End Function

        Private Function ColumnHeaderHeight(sv As SheetView) As Integer
            If Not sv.ColumnHeader.Visible Then Return 0
            Dim h As Integer = 0
            For i As Integer = 0 To sv.ColumnHeaderRowCount - 1
                Dim r As Row = sv.mHeaderRows.Item(i)
                If r.Visible Then h += CInt(r.Height)
            Next
            Return h
        End Function

        Private Function DataRect() As Rectangle
            Dim b As Integer = BorderWidth
            Dim w As Integer = ClientSize.Width - 2 * b - If(mVBar.Visible, mVBar.Width, 0)
            Dim h As Integer = ClientSize.Height - 2 * b - If(mHBar.Visible, mHBar.Height, 0)
            Return New Rectangle(b, b, Math.Max(0, w), Math.Max(0, h))
        End Function

        ''' <summary>The rows shown: frozen rows, then rows from the top scroll row, until the area is full.</summary>
        Private Function VisibleRows(sv As SheetView, top As Integer, limit As Integer) As List(Of Band)
            Dim l As New List(Of Band)
            Dim y As Integer = top
            For r As Integer = 0 To Math.Min(sv.FrozenRowCount, sv.RowCount) - 1
                Dim ro As Row = sv.mRows.Item(r)
                If ro.Visible Then l.Add(New Band With {.Index = r, .Pos = y, .Size = CInt(ro.Height)}) : y += CInt(ro.Height)
            Next
            Dim r0 As Integer = Math.Max(mTopRow, sv.FrozenRowCount)
            For r As Integer = r0 To sv.RowCount - 1
                If y >= limit Then Exit For
                Dim ro As Row = sv.mRows.Item(r)
                If ro.Visible Then l.Add(New Band With {.Index = r, .Pos = y, .Size = CInt(ro.Height)}) : y += CInt(ro.Height)
            Next
            Return l
        End Function

        Private Function VisibleCols(sv As SheetView, left As Integer, limit As Integer) As List(Of Band)
            Dim l As New List(Of Band)
            Dim x As Integer = left
            For c As Integer = 0 To Math.Min(sv.FrozenColumnCount, sv.ColumnCount) - 1
                Dim co As Column = sv.mCols.Item(c)
                If co.Visible Then l.Add(New Band With {.Index = c, .Pos = x, .Size = CInt(co.Width)}) : x += CInt(co.Width)
            Next
            Dim c0 As Integer = Math.Max(mLeftCol, sv.FrozenColumnCount)
            For c As Integer = c0 To sv.ColumnCount - 1
                If x >= limit Then Exit For
                Dim co As Column = sv.mCols.Item(c)
                If co.Visible Then l.Add(New Band With {.Index = c, .Pos = x, .Size = CInt(co.Width)}) : x += CInt(co.Width)
            Next
            Return l
        End Function

        Private Sub UpdateScrollBars()
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing Then Return
            For pass As Integer = 0 To 1
                Dim rc As Rectangle = DataRect()
                Dim availH As Integer = rc.Height - ColumnHeaderHeight(sv)
                Dim availW As Integer = rc.Width - RowHeaderWidth(sv)
                Dim totalH As Integer = 0, totalW As Integer = 0, lastPageRows As Integer = 0, lastPageCols As Integer = 0
                For r As Integer = 0 To sv.RowCount - 1
                    Dim ro As Row = sv.mRows.Peek(r)
                    If ro Is Nothing Then totalH += CInt(sv.mRows.DefaultItem.Height) Else If ro.Visible Then totalH += CInt(ro.Height)
                Next
                For c As Integer = 0 To sv.ColumnCount - 1
                    Dim co As Column = sv.mCols.Item(c)
                    If co.Visible Then totalW += CInt(co.Width)
                Next
                Dim needV As Boolean = totalH > availH AndAlso VerticalScrollBarPolicy <> ScrollBarPolicy.Never
                Dim needH As Boolean = totalW > availW AndAlso HorizontalScrollBarPolicy <> ScrollBarPolicy.Never
                If VerticalScrollBarPolicy = ScrollBarPolicy.Always Then needV = True
                If HorizontalScrollBarPolicy = ScrollBarPolicy.Always Then needH = True
                If mVBar.Visible <> needV Then mVBar.Visible = needV
                If mHBar.Visible <> needH Then mHBar.Visible = needH
            Next
            ' ranges: the scroll rows/columns and how many fit on a page
            Dim area As Rectangle = DataRect()
            Dim pageRows As Integer = Math.Max(1, PageCount(sv, True, area.Height - ColumnHeaderHeight(sv)))
            Dim pageCols As Integer = Math.Max(1, PageCount(sv, False, area.Width - RowHeaderWidth(sv)))
            Dim maxTop As Integer = LastPageStart(sv, True, area.Height - ColumnHeaderHeight(sv))
            Dim maxLeft As Integer = LastPageStart(sv, False, area.Width - RowHeaderWidth(sv))
            If mTopRow > maxTop Then mTopRow = maxTop
            If mLeftCol > maxLeft Then mLeftCol = maxLeft
            If mTopRow < sv.FrozenRowCount Then mTopRow = sv.FrozenRowCount
            If mLeftCol < sv.FrozenColumnCount Then mLeftCol = sv.FrozenColumnCount
            SetBar(mVBar, sv.FrozenRowCount, maxTop + pageRows - 1, pageRows, mTopRow)
            SetBar(mHBar, sv.FrozenColumnCount, maxLeft + pageCols - 1, pageCols, mLeftCol)
        End Sub

        Private Shared Sub SetBar(bar As ScrollBar, min As Integer, max As Integer, page As Integer, value As Integer)
            max = Math.Max(min, max)
            If bar.Minimum <> min Then bar.Minimum = min
            If bar.Maximum <> max Then bar.Maximum = max
            If bar.LargeChange <> page Then bar.LargeChange = page
            If bar.SmallChange <> 1 Then bar.SmallChange = 1
            value = Math.Max(min, Math.Min(value, max))
            If bar.Value <> value Then bar.Value = value
        End Sub

        ''' <summary>A row's height (a column's width), 0 while it is hidden.</summary>
        Private Shared Function BandSize(sv As SheetView, rows As Boolean, i As Integer) As Integer
            If Not If(rows, sv.mRows.Item(i).Visible, sv.mCols.Item(i).Visible) Then Return 0
            Return CInt(If(rows, sv.mRows.Item(i).Height, sv.mCols.Item(i).Width))
        End Function

        ''' <summary>The space the shown frozen rows (columns) take.</summary>
        Private Shared Function FrozenSize(sv As SheetView, rows As Boolean) As Integer
            Dim n As Integer = 0
            For i As Integer = 0 To If(rows, Math.Min(sv.FrozenRowCount, sv.RowCount), Math.Min(sv.FrozenColumnCount, sv.ColumnCount)) - 1
                n += BandSize(sv, rows, i)
            Next
            Return n
        End Function

        ''' <summary>The first scroll row (or column) from which the last rows (columns) fill the space.</summary>
        Private Function LastPageStart(sv As SheetView, rows As Boolean, space As Integer) As Integer
            Dim frozen As Integer = If(rows, Math.Min(sv.FrozenRowCount, sv.RowCount), Math.Min(sv.FrozenColumnCount, sv.ColumnCount))
            Dim count As Integer = If(rows, sv.RowCount, sv.ColumnCount)
            space -= FrozenSize(sv, rows)
            Dim start As Integer = count
            For i As Integer = count - 1 To frozen Step -1
                Dim sz As Integer = BandSize(sv, rows, i)
                If space - sz < 0 AndAlso start < count Then Exit For
                space -= sz
                start = i
            Next
            Return Math.Max(frozen, Math.Min(start, count - 1))
        End Function

        ''' <summary>How many scroll rows (or columns) fit in the space left after the frozen ones.</summary>
        Private Function PageCount(sv As SheetView, rows As Boolean, space As Integer) As Integer
            Dim frozen As Integer = If(rows, Math.Min(sv.FrozenRowCount, sv.RowCount), Math.Min(sv.FrozenColumnCount, sv.ColumnCount))
            space -= FrozenSize(sv, rows)
            Dim n As Integer = 0
            Dim start As Integer = If(rows, Math.Max(mTopRow, frozen), Math.Max(mLeftCol, frozen))
            Dim count As Integer = If(rows, sv.RowCount, sv.ColumnCount)
            For i As Integer = start To count - 1
                Dim s As Integer = CInt(If(rows, sv.mRows.Item(i).Height, sv.mCols.Item(i).Width))
                If space - s < 0 Then Exit For
                space -= s : n += 1
            Next
            Return n
        End Function

        Private Sub EnsureVisible(row As Integer, col As Integer)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing Then Return
            Dim rc As Rectangle = DataRect()
            If row >= sv.FrozenRowCount Then
                If row < mTopRow Then
                    mTopRow = row
                ElseIf Not bFits(sv, True, mTopRow, row, rc.Height - ColumnHeaderHeight(sv)) Then
                    mTopRow = FirstThatFits(sv, True, row, rc.Height - ColumnHeaderHeight(sv))
                End If
            End If
            If col >= sv.FrozenColumnCount Then
                If col < mLeftCol Then
                    mLeftCol = col
                ElseIf Not bFits(sv, False, mLeftCol, col, rc.Width - RowHeaderWidth(sv)) Then
                    mLeftCol = FirstThatFits(sv, False, col, rc.Width - RowHeaderWidth(sv))
                End If
            End If
            Invalidate()
        End Sub

        ''' <summary>The first scroll row (column) from which rows (columns) up to last fit in the space; last itself when nothing more fits.</summary>
        Private Function FirstThatFits(sv As SheetView, rows As Boolean, last As Integer, space As Integer) As Integer
            Dim frozen As Integer = If(rows, sv.FrozenRowCount, sv.FrozenColumnCount)
            space -= FrozenSize(sv, rows)
            Dim first As Integer = last
            For i As Integer = last To frozen Step -1
                Dim sz As Integer = BandSize(sv, rows, i)
                If space - sz < 0 AndAlso i < last Then Exit For
                space -= sz
                first = i
            Next
            Return first
        End Function

        Private Function bFits(sv As SheetView, rows As Boolean, first As Integer, last As Integer, space As Integer) As Boolean
            Dim used As Integer = FrozenSize(sv, rows)
            For i As Integer = first To last
                used += BandSize(sv, rows, i)
            Next
            Return used <= space
        End Function

        ' ---------------- painting ----------------
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            mInvalidatePending = False
            Dim g As Graphics = e.Graphics
            Dim sv As SheetView = ActiveSheet
            g.Clear(If(sv Is Nothing, SystemColors.ControlDark, sv.GrayAreaBackColor))
            If sv IsNot Nothing Then
                UpdateScrollBars()
                PaintSheet(g, sv)
            End If
            If mBorderStyle = BorderStyle.Fixed3D Then
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            ElseIf mBorderStyle = BorderStyle.FixedSingle Then
                ControlPaint.DrawBorder(g, ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
            End If
            If mVBar.Visible AndAlso mHBar.Visible Then
                g.FillRectangle(SystemBrushes.Control, mVBar.Left, mHBar.Top, mVBar.Width, mHBar.Height)
            End If
        End Sub

        Private Sub PaintSheet(g As Graphics, sv As SheetView)
            sv.EnsureCalculated()
            Dim rc As Rectangle = DataRect()
            g.SetClip(rc)
            Dim rhw As Integer = RowHeaderWidth(sv), chh As Integer = ColumnHeaderHeight(sv)
            Dim rows As List(Of Band) = VisibleRows(sv, rc.Top + chh, rc.Bottom)
            Dim cols As List(Of Band) = VisibleCols(sv, rc.Left + rhw, rc.Right)
            Dim hRows As New List(Of Band), hCols As New List(Of Band)
            If chh > 0 Then
                Dim y As Integer = rc.Top
                For i As Integer = 0 To sv.ColumnHeaderRowCount - 1
                    Dim ro As Row = sv.mHeaderRows.Item(i)
                    If ro.Visible Then hRows.Add(New Band With {.Index = i, .Pos = y, .Size = CInt(ro.Height)}) : y += CInt(ro.Height)
                Next
            End If
            If rhw > 0 Then
                Dim x As Integer = rc.Left
                For i As Integer = 0 To sv.RowHeaderColumnCount - 1
                    Dim co As Column = sv.mHeaderCols.Item(i)
                    If co.Visible Then hCols.Add(New Band With {.Index = i, .Pos = x, .Size = CInt(co.Width)}) : x += CInt(co.Width)
                Next
            End If
            Dim hPen As New Pen(If(sv.HorizontalGridLine IsNot Nothing AndAlso sv.HorizontalGridLine.Type <> GridLineType.None, sv.HorizontalGridLine.Color, Color.Empty))
            Dim vPen As New Pen(If(sv.VerticalGridLine IsNot Nothing AndAlso sv.VerticalGridLine.Type <> GridLineType.None, sv.VerticalGridLine.Color, Color.Empty))
            ' data cells
            For Each rb In rows
                For ci As Integer = 0 To cols.Count - 1
                    Dim cb As Band = cols(ci)
                    Dim cell As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    Dim back As Color = sv.mData.GetBackColor(rb.Index, cb.Index)
                    Dim sel As Boolean = sv.IsSelected(rb.Index, cb.Index) AndAlso Not (rb.Index = sv.ActiveRowIndex AndAlso cb.Index = sv.ActiveColumnIndex AndAlso sv.SelectionCount <= 1)
                    If sel Then back = Blend(back, SystemColors.Highlight, 0.3)
                    Using br As New SolidBrush(back)
                        g.FillRectangle(br, cell)
                    End Using
                    If Not hPen.Color.IsEmpty Then g.DrawLine(hPen, cell.Left, cell.Bottom - 1, cell.Right - 1, cell.Bottom - 1)
                    If Not vPen.Color.IsEmpty Then g.DrawLine(vPen, cell.Right - 1, cell.Top, cell.Right - 1, cell.Bottom - 1)
                Next
            Next
            For Each rb In rows
                For ci As Integer = 0 To cols.Count - 1
                    Dim cb As Band = cols(ci)
                    If mEditing AndAlso rb.Index = mEditRow AndAlso cb.Index = mEditCol Then Continue For
                    Dim text As String = sv.mData.GetText(rb.Index, cb.Index)
                    If text.Length = 0 Then Continue For
                    Dim cell As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    If AllowCellOverflow AndAlso TextRenderer.MeasureText(g, text, sv.mData.GetFont(rb.Index, cb.Index), New Size(Math.Max(0, cell.Width - 5), Integer.MaxValue), TextFlags(sv.mData, rb.Index, cb.Index, text)).Width > cell.Width - 5 Then
                        ' text wider than its cell runs on over the empty cells to its right
                        For k As Integer = ci + 1 To cols.Count - 1
                            If sv.mData.GetText(rb.Index, cols(k).Index).Length > 0 Then Exit For
                            cell.Width += cols(k).Size
                        Next
                    End If
                    DrawCellText(g, sv.mData, rb.Index, cb.Index, text, cell)
                Next
            Next
            ' headers
            For Each hb In hRows
                For Each cb In cols
                    Dim cell As New Rectangle(cb.Pos, hb.Pos, cb.Size, hb.Size)
                    Dim text As String = sv.mColHeader.GetText(hb.Index, cb.Index)
                    If text.Length = 0 AndAlso hb.Index = sv.ColumnHeaderRowCount - 1 Then
                        If sv.ColumnHeader.AutoText = HeaderAutoText.Letters Then text = ColumnLetters(cb.Index)
                        If sv.ColumnHeader.AutoText = HeaderAutoText.Numbers Then text = (cb.Index + 1).ToString()
                    End If
                    DrawHeaderCell(g, sv.mColHeader, hb.Index, cb.Index, text, cell)
                Next
            Next
            For Each rb In rows
                For Each hb In hCols
                    Dim cell As New Rectangle(hb.Pos, rb.Pos, hb.Size, rb.Size)
                    Dim text As String = sv.mRowHeader.GetText(rb.Index, hb.Index)
                    Dim autoCol As Integer = If(sv.RowHeader.AutoTextIndex >= 0, sv.RowHeader.AutoTextIndex, sv.RowHeaderColumnCount - 1)
                    If text.Length = 0 AndAlso hb.Index = autoCol Then
                        If sv.RowHeaderAutoText = HeaderAutoText.Numbers Then text = (rb.Index + sv.StartingRowNumber).ToString()
                        If sv.RowHeaderAutoText = HeaderAutoText.Letters Then text = ColumnLetters(rb.Index)
                    End If
                    DrawHeaderCell(g, sv.mRowHeader, rb.Index, hb.Index, text, cell)
                Next
            Next
            For Each hr In hRows
                For Each hc In hCols
                    DrawHeaderCell(g, sv.mCorner, hr.Index, hc.Index, sv.mCorner.GetText(hr.Index, hc.Index), New Rectangle(hc.Pos, hr.Pos, hc.Size, hr.Size))
                Next
            Next
            ' frozen lines
            If sv.FrozenRowCount > 0 OrElse sv.FrozenColumnCount > 0 Then
                Dim right As Integer = If(cols.Count > 0, cols(cols.Count - 1).Pos + cols(cols.Count - 1).Size, rc.Left)
                Dim bottom As Integer = If(rows.Count > 0, rows(rows.Count - 1).Pos + rows(rows.Count - 1).Size, rc.Top)
                For Each rb In rows
                    If rb.Index = sv.FrozenRowCount - 1 Then g.DrawLine(Pens.DimGray, rc.Left, rb.Pos + rb.Size - 1, right - 1, rb.Pos + rb.Size - 1)
                Next
                For Each cb In cols
                    If cb.Index = sv.FrozenColumnCount - 1 Then g.DrawLine(Pens.DimGray, cb.Pos + cb.Size - 1, rc.Top, cb.Pos + cb.Size - 1, bottom - 1)
                Next
            End If
            ' active cell and the editor
            For Each rb In rows
                If rb.Index <> sv.ActiveRowIndex Then Continue For
                For Each cb In cols
                    If cb.Index <> sv.ActiveColumnIndex Then Continue For
                    Dim cell As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    If mEditing Then DrawEditor(g, sv, cell)
                    If Focused OrElse mEditing Then
                        Using p As New Pen(Color.Black, 2)
                            g.DrawRectangle(p, cell.Left + 1, cell.Top + 1, cell.Width - 2, cell.Height - 2)
                        End Using
                    Else
                        Using p As New Pen(Color.Gray, 1)
                            g.DrawRectangle(p, cell.Left, cell.Top, cell.Width - 2, cell.Height - 2)
                        End Using
                    End If
                Next
            Next
            hPen.Dispose() : vPen.Dispose()
            g.ResetClip()
        End Sub

        Private Shared Function Blend(a As Color, b As Color, t As Double) As Color
            Return Color.FromArgb(CInt(a.R + (CInt(b.R) - a.R) * t), CInt(a.G + (CInt(b.G) - a.G) * t), CInt(a.B + (CInt(b.B) - a.B) * t))
        End Function

        Friend Shared Function ColumnLetters(i As Integer) As String
            Dim s As String = ""
            i += 1
            While i > 0
                Dim m As Integer = (i - 1) Mod 26
                s = ChrW(65 + m) & s
                i = (i - 1) \ 26
            End While
            Return s
        End Function

        Private Sub DrawHeaderCell(g As Graphics, a As Area, r As Integer, c As Integer, text As String, cell As Rectangle)
            Using br As New SolidBrush(a.GetBackColor(r, c))
                g.FillRectangle(br, cell)
            End Using
            g.DrawLine(SystemPens.ControlDark, cell.Left, cell.Bottom - 1, cell.Right - 1, cell.Bottom - 1)
            g.DrawLine(SystemPens.ControlDark, cell.Right - 1, cell.Top, cell.Right - 1, cell.Bottom - 1)
            If text.Length > 0 Then DrawCellText(g, a, r, c, text, cell)
        End Sub

        Friend Shared Function TextFlags(a As Area, r As Integer, c As Integer, text As String) As TextFormatFlags
            Dim f As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding
            Dim h As CellHorizontalAlignment = a.GetHAlign(r, c)
            If h = CellHorizontalAlignment.General Then
                Dim v As Object = a.GetValue(r, c)
                h = If(FarPoint.CalcEngine.CalcConvert.IsNumber(v), CellHorizontalAlignment.Right, CellHorizontalAlignment.Left)
            End If
            Select Case h
                Case CellHorizontalAlignment.Center : f = f Or TextFormatFlags.HorizontalCenter
                Case CellHorizontalAlignment.Right : f = f Or TextFormatFlags.Right
                Case Else : f = f Or TextFormatFlags.Left
            End Select
            Select Case a.GetVAlign(r, c)
                Case CellVerticalAlignment.Top : f = f Or TextFormatFlags.Top
                Case CellVerticalAlignment.Bottom : f = f Or TextFormatFlags.Bottom
                Case Else : f = f Or TextFormatFlags.VerticalCenter
            End Select
            Dim ct As EditBaseCellType = TryCast(a.GetCellType(r, c), EditBaseCellType)
            If ct IsNot Nothing AndAlso ct.WordWrap Then f = f Or TextFormatFlags.WordBreak
            If Not text.Contains(vbLf) AndAlso (ct Is Nothing OrElse Not ct.WordWrap) Then f = f Or TextFormatFlags.SingleLine
            Return f
        End Function

        Private Shared Sub DrawCellText(g As Graphics, a As Area, r As Integer, c As Integer, text As String, cell As Rectangle)
            Dim inner As New Rectangle(cell.Left + 2, cell.Top + 1, Math.Max(0, cell.Width - 5), Math.Max(0, cell.Height - 3))
            TextRenderer.DrawText(g, text, a.GetFont(r, c), inner, a.GetForeColor(r, c), TextFlags(a, r, c, text))
        End Sub

        Private Sub DrawEditor(g As Graphics, sv As SheetView, cell As Rectangle)
            g.FillRectangle(Brushes.White, cell)
            Dim f As Font = sv.mData.GetFont(mEditRow, mEditCol)
            Dim inner As New Rectangle(cell.Left + 2, cell.Top + 1, Math.Max(0, cell.Width - 5), Math.Max(0, cell.Height - 3))
            ' In this stub the editor always draws and edits one line, even when the cell type
            ' sets Multiline, unlike Spread, whose editor then accepts several lines.
            Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding Or TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
            Dim before As String = mEditText.Substring(0, Math.Min(mCaret, mEditText.Length))
            Dim wBefore As Integer = If(before.Length = 0, 0, TextRenderer.MeasureText(g, before, f, New Size(Integer.MaxValue, Integer.MaxValue), flags).Width)
            ' keep the caret in view when the text is wider than the cell
            Dim shift As Integer = Math.Max(0, wBefore - inner.Width + 2)
            Dim textRect As New Rectangle(inner.Left - shift, inner.Top, inner.Width + shift, inner.Height)
            Dim clip As Region = g.Clip
            g.SetClip(inner, Drawing2D.CombineMode.Intersect)
            TextRenderer.DrawText(g, mEditText, f, textRect, Color.Black, flags)
            Dim x As Integer = inner.Left - shift + wBefore
            g.DrawLine(Pens.Black, x, inner.Top + 2, x, inner.Bottom - 2)
            g.Clip = clip
        End Sub

        ' ---------------- hit testing ----------------
        ''' <summary>0 nothing, 1 data cell, 2 column header, 3 row header, 4 corner.</summary>
        Private Function HitTest(p As Point, ByRef row As Integer, ByRef col As Integer) As Integer
            Dim sv As SheetView = ActiveSheet
            row = -1 : col = -1
            If sv Is Nothing Then Return 0
            Dim rc As Rectangle = DataRect()
            If Not rc.Contains(p) Then Return 0
            Dim rhw As Integer = RowHeaderWidth(sv), chh As Integer = ColumnHeaderHeight(sv)
            Dim inColHdr As Boolean = p.Y < rc.Top + chh
            Dim inRowHdr As Boolean = p.X < rc.Left + rhw
            If Not inColHdr Then
                For Each b In VisibleRows(sv, rc.Top + chh, rc.Bottom)
                    If p.Y >= b.Pos AndAlso p.Y < b.Pos + b.Size Then row = b.Index : Exit For
                Next
            End If
            If Not inRowHdr Then
                For Each b In VisibleCols(sv, rc.Left + rhw, rc.Right)
                    If p.X >= b.Pos AndAlso p.X < b.Pos + b.Size Then col = b.Index : Exit For
                Next
            End If
            If inColHdr AndAlso inRowHdr Then Return 4
            If inColHdr Then Return If(col >= 0, 2, 0)
            If inRowHdr Then Return If(row >= 0, 3, 0)
            Return If(row >= 0 AndAlso col >= 0, 1, 0)
        End Function

        ' ---------------- mouse ----------------
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not Focused Then Focus()
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            Dim r, c As Integer
            Dim kind As Integer = HitTest(e.Location, r, c)
            If kind = 0 Then Return
            If mEditing Then EndEdit(False)
            Dim shift As Boolean = (ModifierKeys And Keys.Shift) <> 0
            Select Case kind
                Case 1
                    If Not sv.mData.GetCanFocus(r, c) Then
                        RaiseEvent CellClick(Me, New CellClickEventArgs(r, c))
                        Return
                    End If
                    If shift Then
                        ExtendTo(r, c)
                    Else
                        If Not MoveTo(r, c) Then Return
                        mAnchorRow = sv.ActiveRowIndex : mAnchorCol = sv.ActiveColumnIndex
                    End If
                    mDragKind = 0
                Case 2
                    If Not MoveTo(Math.Max(0, Math.Min(sv.ActiveRowIndex, sv.RowCount - 1)), c) Then Return
                    mAnchorRow = 0 : mAnchorCol = c
                    sv.SetSelection(0, c, sv.RowCount - 1, c)
                    mDragKind = 2
                    RaiseSelectionChanged()
                    RaiseEvent CellClick(Me, New CellClickEventArgs(0, c, True, False))
                Case 3
                    If Not MoveTo(r, Math.Max(0, Math.Min(sv.ActiveColumnIndex, sv.ColumnCount - 1))) Then Return
                    mAnchorRow = r : mAnchorCol = 0
                    sv.SetSelection(r, 0, r, sv.ColumnCount - 1)
                    mDragKind = 1
                    RaiseSelectionChanged()
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, 0, False, True))
                Case 4
                    sv.SetSelection(0, 0, sv.RowCount - 1, sv.ColumnCount - 1)
                    RaiseSelectionChanged()
                    Return
            End Select
            mDragging = True
            If kind = 1 Then RaiseEvent CellClick(Me, New CellClickEventArgs(r, c))
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not mDragging OrElse e.Button <> MouseButtons.Left Then Return
            Dim sv As SheetView = ActiveSheet
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            Select Case mDragKind
                Case 0
                    If r >= 0 AndAlso c >= 0 Then ExtendTo(r, c)
                Case 1
                    If r >= 0 Then sv.SetSelection(mAnchorRow, 0, r, sv.ColumnCount - 1) : RaiseSelectionChanged()
                Case 2
                    If c >= 0 Then sv.SetSelection(0, mAnchorCol, sv.RowCount - 1, c) : RaiseSelectionChanged()
            End Select
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mDragging = False
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim r, c As Integer
            If HitTest(e.Location, r, c) <> 1 Then Return
            RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(r, c))
            If e.Button = MouseButtons.Left AndAlso ActiveSheet IsNot Nothing AndAlso r = ActiveSheet.ActiveRowIndex AndAlso c = ActiveSheet.ActiveColumnIndex Then StartEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing OrElse Not mVBar.Visible Then Return
            mTopRow = Math.Max(sv.FrozenRowCount, Math.Min(mVBar.Maximum - mVBar.LargeChange + 1, mTopRow - Math.Sign(e.Delta) * 3))
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            If mEditing AndAlso Not EndEdit(False) Then EndEdit(True)
            Invalidate()
        End Sub

        ' ---------------- moving the active cell ----------------
        ''' <summary>Moves the active cell as the user does: LeaveCell first (the handler may change the target), then the selection.</summary>
        Friend Function MoveTo(row As Integer, col As Integer) As Boolean
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing OrElse sv.RowCount = 0 OrElse sv.ColumnCount = 0 Then Return False
            row = Math.Max(0, Math.Min(row, sv.RowCount - 1))
            col = Math.Max(0, Math.Min(col, sv.ColumnCount - 1))
            If mEditing Then
                If Not EndEdit(False) Then Return False
            End If
            If row <> sv.ActiveRowIndex OrElse col <> sv.ActiveColumnIndex Then
                Dim a As New LeaveCellEventArgs(sv.ActiveRowIndex, sv.ActiveColumnIndex, row, col)
                RaiseEvent LeaveCell(Me, a)
                row = Math.Max(0, Math.Min(a.NewRow, sv.RowCount - 1))
                col = Math.Max(0, Math.Min(a.NewColumn, sv.ColumnCount - 1))
            End If
            Dim changedSel As Boolean = sv.SelectionCount <> 1 OrElse row <> sv.ActiveRowIndex OrElse col <> sv.ActiveColumnIndex
            sv.SetActiveOnly(row, col)
            sv.SetSelection(row, col, row, col)
            EnsureVisible(row, col)
            If changedSel Then RaiseSelectionChanged()
            Return True
        End Function

        Private Sub ExtendTo(row As Integer, col As Integer)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing OrElse sv.RowCount = 0 OrElse sv.ColumnCount = 0 Then Return
            row = Math.Max(0, Math.Min(row, sv.RowCount - 1))
            col = Math.Max(0, Math.Min(col, sv.ColumnCount - 1))
            If sv.SelectionCount = 0 Then mAnchorRow = sv.ActiveRowIndex : mAnchorCol = sv.ActiveColumnIndex
            sv.SetSelection(mAnchorRow, mAnchorCol, row, col)
            mExtRow = row : mExtCol = col
            EnsureVisible(row, col)
            RaiseSelectionChanged()
        End Sub
        Private mExtRow, mExtCol As Integer

        Private Sub RaiseSelectionChanged()
            Dim sv As SheetView = ActiveSheet
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
            Invalidate()
        End Sub

        ''' <summary>The next column the active cell can go to in the row: shown, and not marked CanFocus = False.</summary>
        Private Function NextVisibleCol(sv As SheetView, c As Integer, dir As Integer, Optional row As Integer = -1) As Integer
            Dim i As Integer = c + dir
            If row < 0 Then row = sv.ActiveRowIndex
            While i >= 0 AndAlso i < sv.ColumnCount
                If sv.mCols.Item(i).Visible AndAlso sv.mData.GetCanFocus(row, i) Then Return i
                i += dir
            End While
            Return -1
        End Function

        Private Function NextVisibleRow(sv As SheetView, r As Integer, dir As Integer) As Integer
            Dim i As Integer = r + dir
            While i >= 0 AndAlso i < sv.RowCount
                If sv.mRows.Item(i).Visible Then Return i
                i += dir
            End While
            Return -1
        End Function

        ' ---------------- keyboard ----------------
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.Escape, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Every printable character goes to the cell, before the form's mnemonics and shortcuts can take it.</summary>
        Protected Overrides Function IsInputChar(charCode As Char) As Boolean
            Return Not Char.IsControl(charCode) OrElse MyBase.IsInputChar(charCode)
        End Function

        ''' <summary>Ctrl/Alt, Delete, Insert and function keys the grid maps act in the grid before a menu shortcut of the form can take them.</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim code As Keys = keyData And Keys.KeyCode
            Dim commandKey As Boolean = (keyData And (Keys.Control Or Keys.Alt)) <> 0 OrElse code = Keys.Delete OrElse code = Keys.Insert OrElse (code >= Keys.F1 AndAlso code <= Keys.F24)
            If commandKey AndAlso ActiveSheet IsNot Nothing Then
                If code <> Keys.ControlKey AndAlso code <> Keys.Menu AndAlso code <> Keys.ShiftKey Then
                    Dim ks As New Keystroke(code, keyData And Keys.Modifiers)
                    Dim action As Object = If(mEditing, Nothing, If(mFocusedMap.Get(ks), mAncestorMap.Get(ks)))
                    If action IsNot Nothing OrElse (mEditing AndAlso code = Keys.Delete) OrElse (mEditing AndAlso (keyData And Keys.Control) <> 0 AndAlso
                                                    (code = Keys.V OrElse code = Keys.C OrElse code = Keys.X OrElse code = Keys.Z OrElse code = Keys.Y)) Then
                        Dim e As New KeyEventArgs(keyData)
                        OnKeyDown(e)
                        If e.Handled Then Return True
                    End If
                End If
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing Then Return
            Dim ks As New Keystroke(e.KeyCode, e.Modifiers)
            If mEditing Then
                ' the editor keeps the keys that move its caret or change its text
                Select Case e.KeyCode
                    Case Keys.Left
                        mCaret = Math.Max(0, mCaret - 1) : Invalidate() : e.Handled = True : Return
                    Case Keys.Right
                        mCaret = Math.Min(mEditText.Length, mCaret + 1) : Invalidate() : e.Handled = True : Return
                    Case Keys.Home
                        mCaret = 0 : Invalidate() : e.Handled = True : Return
                    Case Keys.End
                        mCaret = mEditText.Length : Invalidate() : e.Handled = True : Return
                    Case Keys.Delete
                        If mCaret < mEditText.Length Then mEditText = mEditText.Remove(mCaret, 1)
                        Invalidate() : e.Handled = True : Return
                    Case Keys.Back
                        If mCaret > 0 Then mEditText = mEditText.Remove(mCaret - 1, 1) : mCaret -= 1
                        Invalidate() : e.Handled = True : e.SuppressKeyPress = True : Return
                    Case Keys.V
                        If e.Control AndAlso Clipboard.ContainsText() Then
                            Dim t As String = Clipboard.GetText().Split(New Char() {ChrW(9), ChrW(13), ChrW(10)})(0)
                            mEditText = mEditText.Insert(mCaret, t) : mCaret += t.Length
                            Invalidate() : e.Handled = True : e.SuppressKeyPress = True : Return
                        End If
                    ' In this stub's editor, which has no text selection, Ctrl+C, X, Z and Y are
                    ' swallowed and do nothing, unlike Spread, whose text editor copies, cuts and
                    ' undoes within the typed text.
                    Case Keys.C, Keys.X, Keys.Z, Keys.Y
                        If e.Control Then e.Handled = True : e.SuppressKeyPress = True : Return
                End Select
                Select Case e.KeyCode
                    Case Keys.Enter, Keys.Tab, Keys.Escape, Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.F2, Keys.F3, Keys.F4
                    Case Else
                        Return
                End Select
                Dim act As Object = mAncestorMap.Get(ks)
                If act Is Nothing Then
                    Select Case e.KeyCode
                        Case Keys.Enter : act = SpreadActions.MoveToNextRow
                        Case Keys.Escape : act = SpreadActions.CancelEditing
                        Case Keys.Tab : act = If(e.Shift, SpreadActions.MoveToPreviousColumnWrap, SpreadActions.MoveToNextColumnWrap)
                        Case Keys.Up : act = SpreadActions.MoveToPreviousRow
                        Case Keys.Down : act = SpreadActions.MoveToNextRow
                    End Select
                End If
                If act IsNot Nothing Then
                    PerformAction(act)
                    e.Handled = True : e.SuppressKeyPress = True
                End If
                Return
            End If
            Dim action As Object = mFocusedMap.Get(ks)
            If action Is Nothing Then action = mAncestorMap.Get(ks)
            If action IsNot Nothing Then
                PerformAction(action)
                e.Handled = True
                e.SuppressKeyPress = True
            ElseIf e.KeyCode = Keys.F2 Then
                StartEdit(Nothing)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            If mEditing Then
                mEditText = mEditText.Insert(mCaret, e.KeyChar) : mCaret += 1
                Invalidate()
                e.Handled = True
                Return
            End If
            Dim action As Object = mFocusedMap.Get(New Keystroke(e.KeyChar))
            If action Is Nothing Then action = mAncestorMap.Get(New Keystroke(e.KeyChar))
            If action IsNot Nothing AndAlso action Is SpreadActions.StartEditingFormula Then
                StartEdit("=")
            ElseIf action IsNot Nothing Then
                PerformAction(action)
            Else
                StartEdit(e.KeyChar.ToString())
            End If
            e.Handled = True
        End Sub

        Private Shared Function DefaultFocusedMap() As InputMap
            Dim m As New InputMap()
            m.Put(New Keystroke(Keys.Delete, Keys.None), SpreadActions.ClearSelectedCellsData)
            m.Put(New Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopy)
            m.Put(New Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCut)
            m.Put(New Keystroke(Keys.V, Keys.Control), SpreadActions.ClipboardPasteAll)
            m.Put(New Keystroke(Keys.Z, Keys.Control), SpreadActions.Undo)
            m.Put(New Keystroke(Keys.Y, Keys.Control), SpreadActions.Redo)
            m.Put(New Keystroke(Keys.F2, Keys.None), SpreadActions.StartEditing)
            Return m
        End Function

        Private Shared Function DefaultAncestorMap() As InputMap
            Dim m As New InputMap()
            m.Put(New Keystroke(Keys.Up, Keys.None), SpreadActions.MoveToPreviousRow)
            m.Put(New Keystroke(Keys.Down, Keys.None), SpreadActions.MoveToNextRow)
            m.Put(New Keystroke(Keys.Left, Keys.None), SpreadActions.MoveToPreviousColumnVisual)
            m.Put(New Keystroke(Keys.Right, Keys.None), SpreadActions.MoveToNextColumnVisual)
            m.Put(New Keystroke(Keys.Up, Keys.Shift), SpreadActions.ExtendToPreviousRow)
            m.Put(New Keystroke(Keys.Down, Keys.Shift), SpreadActions.ExtendToNextRow)
            m.Put(New Keystroke(Keys.Left, Keys.Shift), SpreadActions.ExtendToPreviousColumnVisual)
            m.Put(New Keystroke(Keys.Right, Keys.Shift), SpreadActions.ExtendToNextColumnVisual)
            m.Put(New Keystroke(Keys.PageUp, Keys.None), SpreadActions.MoveToPreviousPageOfRows)
            m.Put(New Keystroke(Keys.PageDown, Keys.None), SpreadActions.MoveToNextPageOfRows)
            m.Put(New Keystroke(Keys.Home, Keys.None), SpreadActions.MoveToFirstColumn)
            m.Put(New Keystroke(Keys.End, Keys.None), SpreadActions.MoveToLastColumn)
            m.Put(New Keystroke(Keys.Home, Keys.Control), SpreadActions.MoveToFirstCell)
            m.Put(New Keystroke(Keys.End, Keys.Control), SpreadActions.MoveToLastCell)
            m.Put(New Keystroke(Keys.Tab, Keys.None), SpreadActions.MoveToNextColumnWrap)
            m.Put(New Keystroke(Keys.Tab, Keys.Shift), SpreadActions.MoveToPreviousColumnWrap)
            m.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
            m.Put(New Keystroke(Keys.Escape, Keys.None), SpreadActions.CancelEditing)
            Return m
        End Function

        ''' <summary>Does what a mapped action names.</summary>
        Friend Sub PerformAction(actionKey As Object)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing Then Return
            Dim name As String = actionKey.ToString()
            Dim r As Integer = sv.ActiveRowIndex, c As Integer = sv.ActiveColumnIndex
            Dim er As Integer = If(sv.SelectionCount > 0, mExtRow, r), ec As Integer = If(sv.SelectionCount > 0, mExtCol, c)
            If sv.SelectionCount <= 1 AndAlso Not sv.IsSelected(er, ec) Then er = r : ec = c
            Dim page As Integer = Math.Max(1, PageCount(sv, True, DataRect().Height - ColumnHeaderHeight(sv)))
            Dim pageC As Integer = Math.Max(1, PageCount(sv, False, DataRect().Width - RowHeaderWidth(sv)))
            Select Case name
                Case "MoveToNextColumnWrap"
                    Dim nc As Integer = NextVisibleCol(sv, c, 1)
                    If nc >= 0 Then
                        MoveTo(r, nc)
                    Else
                        Dim nr As Integer = NextVisibleRow(sv, r, 1)
                        If nr >= 0 Then MoveTo(nr, Math.Max(0, NextVisibleCol(sv, -1, 1, nr))) Else If mEditing Then EndEdit(False)
                    End If
                Case "MoveToPreviousColumnWrap"
                    Dim pc As Integer = NextVisibleCol(sv, c, -1)
                    If pc >= 0 Then
                        MoveTo(r, pc)
                    Else
                        Dim pr As Integer = NextVisibleRow(sv, r, -1)
                        If pr >= 0 Then MoveTo(pr, Math.Max(0, NextVisibleCol(sv, sv.ColumnCount, -1, pr))) Else If mEditing Then EndEdit(False)
                    End If
                Case "MoveToNextRow"
                    Dim nr As Integer = NextVisibleRow(sv, r, 1)
                    If nr >= 0 Then MoveTo(nr, c) Else If mEditing Then EndEdit(False)
                Case "MoveToPreviousRow"
                    Dim pr As Integer = NextVisibleRow(sv, r, -1)
                    If pr >= 0 Then MoveTo(pr, c) Else If mEditing Then EndEdit(False)
                Case "MoveToNextColumnVisual"
                    Dim nc As Integer = NextVisibleCol(sv, c, 1)
                    If nc >= 0 Then MoveTo(r, nc)
                Case "MoveToPreviousColumnVisual"
                    Dim pc As Integer = NextVisibleCol(sv, c, -1)
                    If pc >= 0 Then MoveTo(r, pc)
                Case "MoveToNextPageOfRows" : MoveTo(Math.Min(sv.RowCount - 1, r + page), c)
                Case "MoveToPreviousPageOfRows" : MoveTo(Math.Max(0, r - page), c)
                Case "MoveToNextPageOfColumns" : MoveTo(r, Math.Min(sv.ColumnCount - 1, c + pageC))
                Case "MoveToPreviousPageOfColumns" : MoveTo(r, Math.Max(0, c - pageC))
                Case "MoveToFirstColumn" : MoveTo(r, Math.Max(0, NextVisibleCol(sv, -1, 1)))
                Case "MoveToLastColumn" : MoveTo(r, Math.Max(0, NextVisibleCol(sv, sv.ColumnCount, -1)))
                Case "MoveToFirstCell" : MoveTo(Math.Max(0, NextVisibleRow(sv, -1, 1)), Math.Max(0, NextVisibleCol(sv, -1, 1)))
                Case "MoveToLastCell" : MoveTo(Math.Max(0, NextVisibleRow(sv, sv.RowCount, -1)), Math.Max(0, NextVisibleCol(sv, sv.ColumnCount, -1)))
                Case "ExtendToNextRow" : ExtendTo(er + 1, ec)
                Case "ExtendToPreviousRow" : ExtendTo(er - 1, ec)
                Case "ExtendToNextColumnVisual" : ExtendTo(er, ec + 1)
                Case "ExtendToPreviousColumnVisual" : ExtendTo(er, ec - 1)
                Case "ExtendToNextPageOfRows" : ExtendTo(er + page, ec)
                Case "ExtendToPreviousPageOfRows" : ExtendTo(er - page, ec)
                Case "ExtendToNextPageOfColumns" : ExtendTo(er, ec + pageC)
                Case "ExtendToPreviousPageOfColumns" : ExtendTo(er, ec - pageC)
                Case "ExtendToFirstColumn" : ExtendTo(er, 0)
                Case "ExtendToLastColumn" : ExtendTo(er, sv.ColumnCount - 1)
                Case "ExtendToFirstCell" : ExtendTo(0, 0)
                Case "ExtendToLastCell" : ExtendTo(sv.RowCount - 1, sv.ColumnCount - 1)
                Case "SelectRow"
                    sv.SetSelection(r, 0, r, sv.ColumnCount - 1) : RaiseSelectionChanged()
                Case "SelectColumn"
                    sv.SetSelection(0, c, sv.RowCount - 1, c) : RaiseSelectionChanged()
                Case "SelectSheet"
                    sv.SetSelection(0, 0, sv.RowCount - 1, sv.ColumnCount - 1) : RaiseSelectionChanged()
                Case "ClearSelectedCellsData", "ClearCell"
                    If mEditing Then
                        mEditText = "" : mCaret = 0 : Invalidate()
                    Else
                        Dim r1, c1, r2, c2 As Integer
                        If name = "ClearCell" Then
                            r1 = r : r2 = r : c1 = c : c2 = c
                        ElseIf Not sv.SelectionBounds(r1, c1, r2, c2) Then
                            Return
                        End If
                        UserEdit(sv, r1, c1, r2, c2, Nothing, True)
                    End If
                ' In this stub all three copy actions copy the same block through CopyBlock,
                ' unlike Spread, where the value-only and string-only variants copy less than
                ' ClipboardCopy.
                Case "ClipboardCopy", "ClipboardCopyValues", "ClipboardCopyAsString"
                    Dim r1, c1, r2, c2 As Integer
                    If sv.SelectionBounds(r1, c1, r2, c2) Then sv.CopyBlock(r1, c1, r2, c2)
                ' In this stub the data-only cut copies and clears just as ClipboardCut does,
                ' unlike Spread, which treats the two differently.
                Case "ClipboardCut", "ClipboardCutDataOnly"
                    Dim r1, c1, r2, c2 As Integer
                    If sv.SelectionBounds(r1, c1, r2, c2) Then
                        sv.CopyBlock(r1, c1, r2, c2)
                        UserEdit(sv, r1, c1, r2, c2, Nothing, True)
                    End If
                ' In this stub both paste actions write the clipboard text into the cells the same
                ' way, unlike Spread, where ClipboardPasteAll also brings formatting and
                ' ClipboardPasteValues brings only values.
                Case "ClipboardPasteValues", "ClipboardPasteAll"
                    PasteFromClipboard(sv)
                Case "Undo" : mUndo.Undo()
                Case "Redo" : mUndo.Redo()
                Case "StartEditing" : StartEdit(Nothing)
                Case "StartEditingFormula" : StartEdit("=")
                Case "StopEditing" : EndEdit(False)
                Case "CancelEditing" : EndEdit(True)
                ' In this stub these actions only raise SubEditorOpening and open nothing, unlike
                ' Spread, which shows the cell type's sub-editor or drop-down list.
                Case "ShowSubEditor", "ComboShowList"
                    RaiseEvent SubEditorOpening(Me, New SubEditorOpeningEventArgs())
                Case "DateTimeNow"
                    If Not sv.mData.GetLocked(r, c) Then UserEditText(sv, r, c, DateTime.Now.ToString())
            End Select
            Invalidate()
        End Sub

        ' ---------------- editing ----------------
        Private Function bCanEdit(sv As SheetView, r As Integer, c As Integer) As Boolean
            If sv.OperationMode = OperationMode.ReadOnly Then Return False
            If r < 0 OrElse c < 0 OrElse r >= sv.RowCount OrElse c >= sv.ColumnCount Then Return False
            If sv.mData.GetLocked(r, c) Then Return False
            Dim ct As EditBaseCellType = TryCast(sv.mData.GetCellType(r, c), EditBaseCellType)
            If ct IsNot Nothing AndAlso (ct.ReadOnly OrElse ct.Static) Then Return False
            Return True
        End Function

        ''' <summary>Opens the in-place editor on the active cell: with the given text, or the cell's own text/formula.</summary>
        Friend Sub StartEdit(initial As String)
            Dim sv As SheetView = ActiveSheet
            If sv Is Nothing OrElse mEditing Then Return
            Dim r As Integer = sv.ActiveRowIndex, c As Integer = sv.ActiveColumnIndex
            If Not bCanEdit(sv, r, c) Then Return
            mEditRow = r : mEditCol = c
            If initial IsNot Nothing Then
                mEditText = initial
            Else
                Dim f As String = sv.Cells(r, c).Formula
                mEditText = If(f.Length > 0, "=" & f, EditTextOf(sv, r, c))
            End If
            mCaret = mEditText.Length
            mEditing = True
            EnsureVisible(r, c)
            Invalidate()
        End Sub

        ''' <summary>A number is edited without its separators or symbols.</summary>
        Private Shared Function EditTextOf(sv As SheetView, r As Integer, c As Integer) As String
            Dim v As Object = sv.mData.GetValue(r, c)
            If TypeOf sv.mData.GetCellType(r, c) Is NumberBaseCellType AndAlso FarPoint.CalcEngine.CalcConvert.IsNumber(v) Then
                Return sv.mData.GetText(r, c).Replace(DirectCast(sv.mData.GetCellType(r, c), NumberBaseCellType).Separator, "").Replace("$", "").Replace("%", "")
            End If
            Return sv.mData.GetText(r, c)
        End Function

        Private mCommitting As Boolean

        ''' <summary>Closes the editor; the typed text goes into the cell unless cancelled. False when the cell type refuses the text.</summary>
        Friend Function EndEdit(cancel As Boolean) As Boolean
            If Not mEditing Then Return True
            Dim sv As SheetView = ActiveSheet
            mEditing = False
            Invalidate()
            If cancel OrElse sv Is Nothing Then Return True
            If mEditRow >= sv.RowCount OrElse mEditCol >= sv.ColumnCount Then Return True
            If mEditText = EditTextOf(sv, mEditRow, mEditCol) AndAlso sv.Cells(mEditRow, mEditCol).Formula.Length = 0 Then Return True
            mCommitting = True
            Try
                If Not UserEditText(sv, mEditRow, mEditCol, mEditText) Then
                    ' the cell type refused the text (not a number, or out of range): stay in the editor
                    mEditing = True
                    System.Media.SystemSounds.Beep.Play()
                    Return False
                End If
            Finally
                mCommitting = False
            End Try
            Return True
        End Function

        Private Function UserEditText(sv As SheetView, r As Integer, c As Integer, text As String) As Boolean
            Dim edit As New CellEditAction(sv)
            If Not edit.SetCell(r, c, text, False) Then Return False
            edit.Finish()
            RaiseChanges(edit)
            Return True
        End Function

        Friend Sub UserEdit(sv As SheetView, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, text As String, clear As Boolean)
            Dim edit As New CellEditAction(sv)
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    If bCanEdit(sv, r, c) Then edit.SetCell(r, c, text, clear)
                Next
            Next
            edit.Finish()
            RaiseChanges(edit)
        End Sub

        Private Sub PasteFromClipboard(sv As SheetView)
            If Not Clipboard.ContainsText() Then Return
            Dim lines As String() = Clipboard.GetText().Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            Dim n As Integer = lines.Length
            If n > 0 AndAlso lines(n - 1).Length = 0 Then n -= 1
            Dim r0, c0, r2, c2 As Integer
            sv.SelectionBounds(r0, c0, r2, c2)
            Dim edit As New CellEditAction(sv)
            Dim maxC As Integer = c0
            For i As Integer = 0 To n - 1
                Dim parts As String() = lines(i).Split(ChrW(9))
                For j As Integer = 0 To parts.Length - 1
                    Dim r As Integer = r0 + i, c As Integer = c0 + j
                    If r < sv.RowCount AndAlso c < sv.ColumnCount AndAlso bCanEdit(sv, r, c) Then edit.SetCell(r, c, parts(j), False)
                    maxC = Math.Max(maxC, c)
                Next
            Next
            edit.Finish()
            If n > 0 Then sv.SetSelection(r0, c0, Math.Min(sv.RowCount - 1, r0 + n - 1), Math.Min(sv.ColumnCount - 1, maxC))
            RaiseChanges(edit)
            RaiseSelectionChanged()
        End Sub

        Private Sub RaiseChanges(edit As CellEditAction)
            For Each p In edit.Changed
                RaiseEvent Change(Me, New ChangeEventArgs(p.Y, p.X))
            Next
            Invalidate()
        End Sub

        ' ---------------- printing ----------------
        ''' <summary>Prints the sheet's cells in its PrintInfo range, with the header and footer text, through a PrintDocument.</summary>
        Public Sub PrintSheet(sheet As SheetView)
            If sheet Is Nothing Then sheet = ActiveSheet
            If sheet Is Nothing Then Return
            EndEdit(False)
            Dim job As New SheetPrinter(sheet)
            Dim doc As PrintDocument = job.Document
            Dim pi As PrintInfo = If(sheet.PrintInfo, New PrintInfo())
            If pi.Preview Then
                Dim dlg As PrintPreviewDialog = If(mPreview, New PrintPreviewDialog())
                Dim a As New PrintPreviewShowingEventArgs(dlg)
                RaiseEvent PrintPreviewShowing(Me, a)
                If doc.PrinterSettings.IsValid Then
                    dlg.Document = doc
                Else
                    ShowPagesIn(dlg, job)
                End If
                dlg.ShowDialog(FindForm())
            Else
                If pi.ShowPrintDialog Then
                    Using pd As New PrintDialog()
                        pd.Document = doc
                        pd.UseEXDialog = True
                        If pd.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End If
        End Sub

        ''' <summary>With no printer installed the preview dialog cannot lay pages out itself: it shows the pages drawn as pictures.</summary>
        Private Shared Sub ShowPagesIn(dlg As PrintPreviewDialog, job As SheetPrinter)
            dlg.Document = Nothing
            Dim old As Control = dlg.Controls("SheetPages")
            If old IsNot Nothing Then dlg.Controls.Remove(old) : old.Dispose()
            Dim pnl As New Panel With {.Name = "SheetPages", .Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
            Dim y As Integer = 10
            For Each bmp In job.RenderPages()
                Dim pb As New PictureBox With {.Image = bmp, .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(10, y), .BorderStyle = BorderStyle.FixedSingle}
                pnl.Controls.Add(pb)
                y += bmp.Height + 10
            Next
            dlg.Controls.Add(pnl)
            pnl.BringToFront()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>Lays a sheet's print range out on pages: header text, column headers, cells, footer text.</summary>
    Friend Class SheetPrinter
        Private ReadOnly mSheet As SheetView
        Private ReadOnly mInfo As PrintInfo
        Friend ReadOnly Document As New PrintDocument()
        Private mNextRow As Integer
        Private mPage As Integer
        Private mPageCount As Integer
        Private mR1, mR2, mC1, mC2 As Integer

        Friend Sub New(sheet As SheetView)
            mSheet = sheet
            mInfo = If(sheet.PrintInfo, New PrintInfo())
            Document.DocumentName = sheet.SheetName
            AddHandler Document.BeginPrint, AddressOf OnBegin
            AddHandler Document.PrintPage, AddressOf OnPage
        End Sub

        Private Sub OnBegin(sender As Object, e As PrintEventArgs)
            Start()
        End Sub

        Private Sub Start()
            mSheet.EnsureCalculated()
            If mInfo.PrintType = PrintType.CellRange Then
                mR1 = Math.Max(0, mInfo.RowStart) : mR2 = Math.Min(mSheet.RowCount - 1, mInfo.RowEnd)
                mC1 = Math.Max(0, mInfo.ColStart) : mC2 = Math.Min(mSheet.ColumnCount - 1, mInfo.ColEnd)
            Else
                mR1 = 0 : mR2 = mSheet.RowCount - 1 : mC1 = 0 : mC2 = mSheet.ColumnCount - 1
            End If
            mNextRow = mR1
            mPage = 0
            mPageCount = 0
        End Sub

        ''' <summary>All pages drawn as pictures of a letter-size sheet (for a preview where no printer is installed).</summary>
        Friend Function RenderPages() As List(Of Bitmap)
            Dim pages As New List(Of Bitmap)
            Start()
            Do
                Dim more As Boolean
                pages.Add(PagePicture(New Size(850, 1100), 1, more))
                If Not more OrElse pages.Count > 500 Then Exit Do
            Loop
            Return pages
        End Function

        Private ReadOnly Property Zoom As Single
            Get
                Return If(mInfo.ZoomFactor > 0, mInfo.ZoomFactor, 1.0F)
            End Get
        End Property

        Private Function ShowColHeader() As Boolean
            Return mInfo.ShowColumnHeader <> PrintHeader.Hide AndAlso mSheet.ColumnHeader.Visible AndAlso mSheet.ColumnHeaderRowCount > 0
        End Function

        Private Function ShowRowHeader() As Boolean
            Return mInfo.ShowRowHeader <> PrintHeader.Hide AndAlso mSheet.RowHeader.Visible AndAlso mSheet.RowHeaderColumnCount > 0
        End Function

        Private Function BodyHeight(bounds As Rectangle) As Single
            Return bounds.Height - TextBlockHeight(mInfo.Header) - TextBlockHeight(mInfo.Footer)
        End Function

        Private Function CountPages(b As Rectangle) As Integer
            Dim avail As Single = BodyHeight(b) - If(ShowColHeader(), HeaderRowsHeight(), 0)
            Dim n As Integer = 1
            Dim used As Single = 0
            For r As Integer = mR1 To mR2
                Dim ro As Row = mSheet.mRows.Item(r)
                If Not ro.Visible Then Continue For
                Dim h As Single = ro.Height * Zoom
                If used + h > avail AndAlso used > 0 Then n += 1 : used = 0
                used += h
            Next
            Return n
        End Function

        ''' <summary>The printable part of a page (hundredths of an inch) inside the PrintInfo margins.</summary>
        Private Function PageArea(page As Rectangle) As Rectangle
            Dim m As PrintMargin = If(mInfo.Margin, New PrintMargin(50, 50, 50, 50, 25, 25))
            Return New Rectangle(page.Left + m.Left + 25, page.Top + m.Top, Math.Max(100, page.Width - m.Left - m.Right - 50), Math.Max(100, page.Height - m.Top - m.Bottom))
        End Function

        Private Function HeaderRowsHeight() As Single
            Dim h As Single = 0
            For i As Integer = 0 To mSheet.ColumnHeaderRowCount - 1
                If mSheet.mHeaderRows.Item(i).Visible Then h += mSheet.mHeaderRows.Item(i).Height * Zoom
            Next
            Return h
        End Function

        ''' <summary>A page is drawn as a picture (two pixels per hundredth of an inch) and the picture printed: text drawn
        ''' straight onto a printer's Graphics does not keep the page unit under Mono.</summary>
        Private Sub OnPage(sender As Object, e As PrintPageEventArgs)
            Dim more As Boolean
            Using bmp As Bitmap = PagePicture(e.PageBounds.Size, 2, more)
                e.Graphics.DrawImage(bmp, e.PageBounds)
            End Using
            e.HasMorePages = more
            If Not e.HasMorePages Then mNextRow = mR1 : mPage = 0
        End Sub

        Private Function PagePicture(page As Size, scale As Integer, ByRef more As Boolean) As Bitmap
            Dim bmp As New Bitmap(page.Width * scale, page.Height * scale)
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.ScaleTransform(scale, scale)
                more = RenderPage(g, New Rectangle(Point.Empty, page))
            End Using
            Return bmp
        End Function

        ''' <summary>Draws the next page; True while more pages follow.</summary>
        Private Function RenderPage(g As Graphics, page As Rectangle) As Boolean
            mPage += 1
            Dim b As Rectangle = PageArea(page)
            If mPageCount = 0 Then mPageCount = CountPages(b)
            Dim y As Single = b.Top
            y += DrawTextBlock(g, mInfo.Header, b, y)
            Dim bottom As Single = b.Bottom - TextBlockHeight(mInfo.Footer)
            ' columns of the range and their widths
            Dim xs As New List(Of Tuple(Of Area, Integer, Single))
            Dim totalW As Single = 0
            If ShowRowHeader() Then
                For i As Integer = 0 To mSheet.RowHeaderColumnCount - 1
                    If mSheet.mHeaderCols.Item(i).Visible Then xs.Add(Tuple.Create(mSheet.mRowHeader, i, mSheet.mHeaderCols.Item(i).Width * Zoom)) : totalW += mSheet.mHeaderCols.Item(i).Width * Zoom
                Next
            End If
            ' In this stub every visible column of the range goes on each page, and whatever is
            ' wider than the page is cut off at its edge, unlike Spread, which continues the
            ' remaining columns on further pages.
            For c As Integer = mC1 To mC2
                If mSheet.mCols.Item(c).Visible Then xs.Add(Tuple.Create(mSheet.mData, c, mSheet.mCols.Item(c).Width * Zoom)) : totalW += mSheet.mCols.Item(c).Width * Zoom
            Next
            Dim x0 As Single = b.Left
            ' In this stub only horizontal centering is applied, and Centering.Vertical is
            ' ignored, unlike Spread, which also centres the printed block down the page.
            If mInfo.Centering = Centering.Horizontal OrElse mInfo.Centering = Centering.Both Then x0 = b.Left + Math.Max(0, (b.Width - totalW) / 2)
            If ShowColHeader() Then
                For hr As Integer = 0 To mSheet.ColumnHeaderRowCount - 1
                    Dim ro As Row = mSheet.mHeaderRows.Item(hr)
                    If Not ro.Visible Then Continue For
                    Dim x As Single = x0
                    For Each col In xs
                        Dim a As Area = If(col.Item1 Is mSheet.mData, mSheet.mColHeader, mSheet.mCorner)
                        Dim text As String = a.GetText(hr, col.Item2)
                        If text.Length = 0 AndAlso a Is mSheet.mColHeader AndAlso hr = mSheet.ColumnHeaderRowCount - 1 AndAlso mSheet.ColumnHeader.AutoText = HeaderAutoText.Letters Then text = FpSpread.ColumnLetters(col.Item2)
                        DrawPrintCell(g, a, hr, col.Item2, text, New RectangleF(x, y, col.Item3, ro.Height * Zoom), True)
                        x += col.Item3
                    Next
                    y += ro.Height * Zoom
                Next
            End If
            While mNextRow <= mR2
                Dim ro As Row = mSheet.mRows.Item(mNextRow)
                If Not ro.Visible Then mNextRow += 1 : Continue While
                Dim h As Single = ro.Height * Zoom
                If y + h > bottom AndAlso y > b.Top + 1 AndAlso mNextRow > mR1 AndAlso y + h > bottom Then
                    If y > b.Top + TextBlockHeight(mInfo.Header) + If(ShowColHeader(), HeaderRowsHeight(), 0) + 1 Then Exit While
                End If
                Dim x As Single = x0
                Dim texts As New List(Of String)
                For Each col In xs
                    Dim text As String = col.Item1.GetText(mNextRow, col.Item2)
                    If col.Item1 Is mSheet.mRowHeader AndAlso text.Length = 0 AndAlso col.Item2 = mSheet.RowHeaderColumnCount - 1 AndAlso mSheet.RowHeaderAutoText = HeaderAutoText.Numbers Then
                        text = (mNextRow + mSheet.StartingRowNumber).ToString()
                    End If
                    texts.Add(text)
                    DrawPrintCell(g, col.Item1, mNextRow, col.Item2, "", New RectangleF(x, y, col.Item3, h), col.Item1 IsNot mSheet.mData)
                    x += col.Item3
                Next
                ' the text after the row's cells: text wider than its cell runs on over the empty cells to its right, as on screen
                x = x0
                For i As Integer = 0 To xs.Count - 1
                    Dim room As Single = xs(i).Item3
                    If xs(i).Item1 Is mSheet.mData AndAlso mSheet.Owner IsNot Nothing AndAlso mSheet.Owner.AllowCellOverflow Then
                        For k As Integer = i + 1 To xs.Count - 1
                            If texts(k).Length > 0 Then Exit For
                            room += xs(k).Item3
                        Next
                    End If
                    DrawPrintText(g, xs(i).Item1, mNextRow, xs(i).Item2, texts(i), New RectangleF(x, y, xs(i).Item3, h), room)
                    x += xs(i).Item3
                Next
                y += h
                mNextRow += 1
            End While
            DrawTextBlock(g, mInfo.Footer, b, bottom)
            Return mNextRow <= mR2
        End Function

        Private Sub DrawPrintCell(g As Graphics, a As Area, r As Integer, c As Integer, text As String, rc As RectangleF, header As Boolean)
            If mInfo.ShowColor OrElse header Then
                Dim back As Color = a.GetBackColor(r, c)
                If Not mInfo.ShowColor Then back = Color.FromArgb(235, 235, 235)
                If back <> Color.White Then
                    Using br As New SolidBrush(back)
                        g.FillRectangle(br, rc)
                    End Using
                End If
            End If
            g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
            DrawPrintText(g, a, r, c, text, rc, rc.Width)
        End Sub

        ''' <summary>Single-line text wider than its cell takes the room given (its cell and the empty cells after it).</summary>
        Private Sub DrawPrintText(g As Graphics, a As Area, r As Integer, c As Integer, text As String, rc As RectangleF, room As Single)
            If text.Length = 0 Then Return
            Dim f As Font = a.GetFont(r, c)
            ' printing draws with Graphics.DrawString: it keeps the printer's page unit (TextRenderer does not under Mono)
            Using zf As New Font(f.FontFamily, Math.Max(1.0F, f.SizeInPoints * Zoom), f.Style, GraphicsUnit.Point),
                  sf As StringFormat = PrintFormat(FpSpread.TextFlags(a, r, c, text)),
                  br As New SolidBrush(If(mInfo.ShowColor, a.GetForeColor(r, c), Color.Black))
                If room > rc.Width AndAlso (sf.FormatFlags And StringFormatFlags.NoWrap) <> 0 AndAlso g.MeasureString(text, zf).Width > rc.Width - 4 Then rc.Width = room
                g.DrawString(text, zf, br, New RectangleF(rc.X + 2, rc.Y + 1, Math.Max(0, rc.Width - 4), Math.Max(0, rc.Height - 2)), sf)
            End Using
        End Sub

        Private Shared Function PrintFormat(flags As TextFormatFlags) As StringFormat
            Dim sf As New StringFormat()
            sf.Alignment = If((flags And TextFormatFlags.HorizontalCenter) <> 0, StringAlignment.Center, If((flags And TextFormatFlags.Right) <> 0, StringAlignment.Far, StringAlignment.Near))
            sf.LineAlignment = If((flags And TextFormatFlags.VerticalCenter) <> 0, StringAlignment.Center, If((flags And TextFormatFlags.Bottom) <> 0, StringAlignment.Far, StringAlignment.Near))
            If (flags And TextFormatFlags.SingleLine) <> 0 Then sf.FormatFlags = StringFormatFlags.NoWrap
            Return sf
        End Function

        ' ---- header/footer text: the print codes are read for alignment, bold, size, new line and page numbers ----
        Private Class Segment
            Public Text As String = ""
            Public Align As Integer   ' 0 left, 1 centre, 2 right
            Public Bold As Boolean
            Public Size As Single = 10
        End Class

        Private Function ParseLines(codes As String) As List(Of List(Of Segment))
            Dim lines As New List(Of List(Of Segment))
            Dim line As New List(Of Segment)
            Dim cur As New Segment()
            Dim i As Integer = 0
            ' A line break in the text starts a new line, as /n does.
            Dim s As String = If(codes, "").Replace(vbCrLf, "/n").Replace(vbCr, "/n").Replace(vbLf, "/n")
            Dim startNew = Sub(align As Integer)
                               If cur.Text.Length > 0 Then line.Add(cur)
                               cur = New Segment() With {.Align = align, .Bold = cur.Bold, .Size = cur.Size}
                           End Sub
            While i < s.Length
                If s(i) = "/"c AndAlso i + 1 < s.Length Then
                    Dim rest As String = s.Substring(i + 1)
                    Dim low As String = rest.ToLowerInvariant()
                    If low.StartsWith("fb1") OrElse low.StartsWith("fb0") Then
                        startNew(cur.Align) : cur.Bold = low(2) = "1"c : i += 4 : Continue While
                    ElseIf low.StartsWith("fi") OrElse low.StartsWith("fu") OrElse low.StartsWith("fk") Then
                        i += 4 : Continue While
                    ElseIf low.StartsWith("fz""") OrElse low.StartsWith("fn""") OrElse low.StartsWith("fs""") Then
                        Dim q As Integer = rest.IndexOf(""""c, 3)
                        If q < 0 Then q = rest.Length - 1
                        Dim v As String = rest.Substring(3, q - 3)
                        If low.StartsWith("fz") Then
                            Dim sz As Single
                            startNew(cur.Align)
                            If Single.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, sz) Then cur.Size = sz
                        End If
                        i += q + 2 : Continue While
                    ElseIf low.StartsWith("pc") Then
                        cur.Text &= mPageCount.ToString() : i += 3 : Continue While
                    ElseIf low.StartsWith("p") Then
                        cur.Text &= mPage.ToString() : i += 2 : Continue While
                    ElseIf low.StartsWith("n") Then
                        If cur.Text.Length > 0 Then line.Add(cur)
                        lines.Add(line)
                        line = New List(Of Segment)
                        cur = New Segment() With {.Align = cur.Align, .Bold = cur.Bold, .Size = cur.Size}
                        i += 2 : Continue While
                    ElseIf low.StartsWith("c") Then
                        startNew(1) : i += 2 : Continue While
                    ElseIf low.StartsWith("l") Then
                        startNew(0) : i += 2 : Continue While
                    ElseIf low.StartsWith("r") Then
                        startNew(2) : i += 2 : Continue While
                    ElseIf low.StartsWith("d") Then
                        cur.Text &= Date.Now.ToShortDateString() : i += 2 : Continue While
                    ElseIf low.StartsWith("t") Then
                        cur.Text &= Date.Now.ToShortTimeString() : i += 2 : Continue While
                    End If
                End If
                cur.Text &= s(i)
                i += 1
            End While
            If cur.Text.Length > 0 Then line.Add(cur)
            lines.Add(line)
            Return lines
        End Function

        Private Function TextBlockHeight(codes As String) As Single
            If String.IsNullOrEmpty(codes) Then Return 0
            Dim h As Single = 0
            For Each l In ParseLines(codes)
                Dim lh As Single = 10
                For Each sgm In l
                    lh = Math.Max(lh, sgm.Size)
                Next
                h += lh * 1.6F
            Next
            Return h + 8
        End Function

        Private Function DrawTextBlock(g As Graphics, codes As String, b As Rectangle, y As Single) As Single
            If String.IsNullOrEmpty(codes) Then Return 0
            Dim y0 As Single = y
            For Each l In ParseLines(codes)
                Dim lh As Single = 10
                For Each sgm In l
                    lh = Math.Max(lh, sgm.Size)
                Next
                For Each sgm In l
                    Dim t As String = sgm.Text.Trim()
                    If t.Length = 0 Then Continue For
                    Using f As New Font(mSheet.mData.GetFont(-1, -1).FontFamily, sgm.Size, If(sgm.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point),
                          sf As StringFormat = PrintFormat(TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or
                              If(sgm.Align = 1, TextFormatFlags.HorizontalCenter, If(sgm.Align = 2, TextFormatFlags.Right, TextFormatFlags.Left)))
                        g.DrawString(t, f, Brushes.Black, New RectangleF(b.Left, y, b.Width, lh * 1.6F), sf)
                    End Using
                Next
                y += lh * 1.6F
            Next
            Return y - y0 + 8
        End Function
    End Class

End Namespace
