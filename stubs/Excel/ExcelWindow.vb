' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project: the
' window shown while Application.Visible is True. It lists each visible sheet of each open workbook on a tab,
' with the cells' texts in a grid (columns A, B, C..., rows 1, 2, 3...). Picking a tab activates that sheet
' (SheetActivate); selecting cells selects that range of the sheet (SelectionChange).
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel

    Friend Class ExcelViewer
        Inherits Form

        Private ReadOnly _tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly _timer As New Timer With {.Interval = 250}
        Private _dirty As Boolean
        Private _building As Boolean
        Private ReadOnly _userGrids As New HashSet(Of DataGridView)

        Friend Sub New()
            Text = "Excel"
            Width = 900
            Height = 600
            Controls.Add(_tabs)
            AddHandler _tabs.SelectedIndexChanged, AddressOf TabChanged
            AddHandler _timer.Tick, AddressOf TimerTick
            _timer.Start()
        End Sub

        ''' <summary>Marks the view out of date; it is rebuilt on the next timer tick.</summary>
        Friend Sub RefreshView()
            _dirty = True
        End Sub

        Private Sub TimerTick(sender As Object, e As EventArgs)
            If _dirty AndAlso XlState.ScreenUpdating Then
                _dirty = False
                Rebuild()
            End If
        End Sub

        Private Sub Rebuild()
            _building = True
            Try
                Dim selected As Worksheet = Nothing
                ' Focus leaves the pages first: removing the page that holds it would select the tab control while it has no pages.
                _tabs.Focus()
                _tabs.TabPages.Clear()
                _userGrids.Clear()
                For Each wb As Workbook In XlState.Books
                    If Not wb.WindowVisible Then Continue For
                    For Each ws As Worksheet In wb.SheetList
                        If ws.Visible <> XlSheetVisibility.xlSheetVisible Then Continue For
                        Dim page As New TabPage(wb.Name & " - " & ws.Name) With {.Tag = ws}
                        _tabs.TabPages.Add(page)
                        FillPage(page, ws)
                        If wb Is XlState.ActiveBook AndAlso ws Is wb.ActiveWs Then selected = ws
                    Next
                Next
                For Each p As TabPage In _tabs.TabPages
                    If p.Tag Is selected Then _tabs.SelectedTab = p
                Next
                Text = If(XlState.ActiveBook Is Nothing, "Excel", XlState.ActiveBook.Name & " - Excel")
            Finally
                _building = False
            End Try
        End Sub

        ''' <summary>Fills the page with a grid of the sheet's used cells (and a few empty ones around them).</summary>
        Private Sub FillPage(page As TabPage, ws As Worksheet)
            Dim lr, lc As Integer
            ws.Extent(lr, lc)
            Dim g As New DataGridView
            page.Controls.Add(g)
            g.Dock = DockStyle.Fill
            g.ReadOnly = True
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.RowHeadersWidth = 60
            g.Tag = ws
            Dim nc As Integer = Math.Max(lc, 1) + 2
            Dim nr As Integer = Math.Max(lr, 1) + 5
            For c As Integer = 1 To nc
                Dim w As Double = _Worksheet.SizeOf(ws.ColWidths, c, 8.43)
                g.Columns.Add("C" & c, Range.ColLetters(c))
                g.Columns(c - 1).Width = CInt(Math.Max(20, w * 8))
                g.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                If ws.HiddenCols.Contains(c) Then g.Columns(c - 1).Visible = False
            Next
            Dim all As New Range(ws, 1, 1, nr, nc)
            For r As Integer = 1 To nr
                Dim i As Integer = g.Rows.Add()
                g.Rows(i).HeaderCell.Value = r.ToString()
                If ws.HiddenRows.Contains(r) Then g.Rows(i).Visible = False
            Next
            For Each x As XCell In all.ExistingCells()
                g.Rows(x.Row - 1).Cells(x.Col - 1).Value = all.CellText(x.Row, x.Col)
            Next
            g.ClearSelection()
            ' Only a selection the user makes counts (not the one the grid makes by itself when shown).
            AddHandler g.MouseDown, Sub() _userGrids.Add(g)
            AddHandler g.KeyDown, Sub() _userGrids.Add(g)
            AddHandler g.SelectionChanged, AddressOf GridSelectionChanged
        End Sub

        Private Sub TabChanged(sender As Object, e As EventArgs)
            If _building OrElse _tabs.SelectedTab Is Nothing Then Return
            DirectCast(_tabs.SelectedTab.Tag, Worksheet).Activate()
        End Sub

        Private Sub GridSelectionChanged(sender As Object, e As EventArgs)
            If _building Then Return
            Dim g As DataGridView = DirectCast(sender, DataGridView)
            If Not _userGrids.Contains(g) OrElse g.SelectedCells.Count = 0 Then Return
            Dim r1 As Integer = Integer.MaxValue, c1 As Integer = Integer.MaxValue, r2 As Integer = 0, c2 As Integer = 0
            For Each cell As DataGridViewCell In g.SelectedCells
                r1 = Math.Min(r1, cell.RowIndex + 1) : c1 = Math.Min(c1, cell.ColumnIndex + 1)
                r2 = Math.Max(r2, cell.RowIndex + 1) : c2 = Math.Max(c2, cell.ColumnIndex + 1)
            Next
            Dim ws As Worksheet = DirectCast(g.Tag, Worksheet)
            ws.SetSelection(New Range(ws, r1, c1, r2, c2), True)
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' The user closing the window ends Excel and its workbooks, as closing Excel's window does; ShowOrHide closing it only hides Excel.
            _timer.Stop()
            If XlState.Viewer Is Me Then
                For Each wb As Workbook In XlState.Books.ToArray()
                    wb.Close(False)
                Next
            End If
            XlState.Visible = False
            XlState.Viewer = Nothing
            MyBase.OnFormClosing(e)
        End Sub

        ''' <summary>Shows the window while Excel is visible, and closes it otherwise. WindowState is kept as a property only:
        ''' the window stays in normal size, as there is no taskbar here to bring a minimized window back from.</summary>
        Friend Shared Sub ShowOrHide()
            If XlState.Visible Then
                If XlState.Viewer Is Nothing Then
                    XlState.Viewer = New ExcelViewer()
                    XlState.Viewer.Show()
                End If
                XlState.Viewer.RefreshView()
            ElseIf XlState.Viewer IsNot Nothing Then
                Dim v As ExcelViewer = XlState.Viewer
                XlState.Viewer = Nothing
                v._timer.Stop()
                v.Close()
            End If
        End Sub
    End Class

End Namespace
