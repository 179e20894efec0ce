' Stand-in for the FarPoint Spread grid's sheet model (FarPoint.Win.Spread, FarPoint.Win.Spread.Model): cells, cell
' ranges, rows and columns, headers, styles, named styles, sort keys and the print settings. A SheetView keeps its
' cells in areas (data, column header, row header, corner, footer); a Cell is a view on one cell or a block of cells
' of an area, and Rows/Columns are views on the sheet's row and column lists.

Imports System.Collections.Generic
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum

    Public Enum NonEmptyItemFlag
        Data = 1
        Style = 2
        Tag = 4
        Note = 8
    End Enum

    Public Enum OperationMode
        Normal
        [ReadOnly]
        RowMode
        SingleSelect
        MultiSelect
        ExtendedSelect
    End Enum

    Public Enum ClipboardPasteOptions
        All
        Values
        Formatting
        Formulas
        AsString
    End Enum

    Public Enum PrintType
        All
        CellRange
        CurrentPage
        PageRange
    End Enum

    Public Enum PrintHeader
        [Default]
        Show
        Hide
    End Enum

    Public Enum Centering
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum VerticalPosition
        Top
        Center
        Bottom
        Nearest
    End Enum

    Public Enum HorizontalPosition
        Left
        Center
        Right
        Nearest
    End Enum

    ''' <summary>Style settings of a cell, a column, an area or a named style; unset values fall through to the next level.</summary>
    Public Class StyleInfo
        Friend mBackColor As Color?
        Friend mForeColor As Color?
        Friend mFont As Font
        Friend mCellType As ICellType
        Friend mHAlign As CellHorizontalAlignment?
        Friend mVAlign As CellVerticalAlignment?
        Friend mLocked As Boolean?
        Friend mCanFocus As Boolean?

        Public Property BackColor As Color
            Get
                Return If(mBackColor, Color.Empty)
            End Get
            Set(value As Color)
                mBackColor = value
            End Set
        End Property
        ''' <summary>
        ''' ForeColor here, like Locked further down, is Friend, so code outside this assembly
        ''' cannot read or set it on a StyleInfo. In Spread's StyleInfo both are public properties.
        ''' </summary>
        Friend Property ForeColor As Color
            Get
                Return If(mForeColor, Color.Empty)
            End Get
            Set(value As Color)
                mForeColor = value
            End Set
        End Property
        Public Property Font As Font
            Get
                Return mFont
            End Get
            Set(value As Font)
                mFont = value
            End Set
        End Property
        Public Property CellType As ICellType
            Get
                Return mCellType
            End Get
            Set(value As ICellType)
                mCellType = value
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return If(mHAlign, CellHorizontalAlignment.General)
            End Get
            Set(value As CellHorizontalAlignment)
                mHAlign = value
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return If(mVAlign, CellVerticalAlignment.General)
            End Get
            Set(value As CellVerticalAlignment)
                mVAlign = value
            End Set
        End Property
        Friend Property Locked As Boolean
            Get
                Return If(mLocked, False)
            End Get
            Set(value As Boolean)
                mLocked = value
            End Set
        End Property
        Public Property CanFocus As Boolean
            Get
                Return If(mCanFocus, True)
            End Get
            Set(value As Boolean)
                mCanFocus = value
            End Set
        End Property
        Public Property NoteIndicatorColor As Color
        ''' <summary>
        ''' Parent is only stored here, and CopyStyle copies it. Style lookup never follows it to a
        ''' named style, so a cell gets no values from its parent. In Spread, Parent names a parent
        ''' style, and unset values are taken from that style.
        ''' </summary>
        Public Property Parent As String
        Public Property Border As Object
        Public Property Renderer As Object

        Friend Function Copy() As StyleInfo
            Return DirectCast(MemberwiseClone(), StyleInfo)
        End Function
    End Class

    Public Class NamedStyle
        Inherits StyleInfo
        ''' <summary>
        ''' Name is a Friend read-only field in this stub, so callers cannot read a named style's
        ''' name. Spread's NamedStyle exposes Name as a public property.
        ''' </summary>
        Friend ReadOnly Name As String
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class NamedStyleCollection
        Private ReadOnly mItems As New List(Of NamedStyle)
        ''' <summary>
        ''' Added styles only go into a private list. Nothing here finds them by name or lets a
        ''' StyleInfo's Parent reach them. In Spread, the named styles of a collection can be looked
        ''' up by name and serve as parents of other styles.
        ''' </summary>
        Public Sub AddRange(styles As NamedStyle())
            mItems.AddRange(styles)
        End Sub
    End Class

    ''' <summary>Sort key for SortRange: the column (or row) index and the direction.</summary>
    Public Class SortInfo
        Friend ReadOnly Index As Integer
        Friend ReadOnly Ascending As Boolean
        Public Sub New(index As Integer, ascending As Boolean)
            Me.Index = index
            Me.Ascending = ascending
        End Sub
    End Class

    Public Class PrintMargin
        ''' <summary>
        ''' The margins are Friend read-only fields that are fixed at construction. Spread's
        ''' PrintMargin exposes Top, Bottom, Left, Right, Header and Footer as public properties.
        ''' </summary>
        Friend ReadOnly Top, Bottom, Left, Right, Header, Footer As Integer
        Public Sub New(top As Integer, bottom As Integer, left As Integer, right As Integer, header As Integer, footer As Integer)
            Me.Top = top : Me.Bottom = bottom : Me.Left = left : Me.Right = right : Me.Header = header : Me.Footer = footer
        End Sub
    End Class

    Public Class PrintInfo
        Public Property UseSmartPrint As Boolean
        Public Property BestFitCols As Boolean
        Public Property BestFitRows As Boolean
        Public Property PrintType As PrintType = PrintType.All
        Public Property ShowColor As Boolean = True
        Public Property Margin As PrintMargin = New PrintMargin(50, 50, 50, 50, 25, 25)
        Public Property ColStart As Integer
        Public Property RowStart As Integer
        Public Property ColEnd As Integer
        Public Property RowEnd As Integer
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowRowHeader As PrintHeader
        Public Property ZoomFactor As Single = 1.0F
        Public Property Centering As Centering
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property Preview As Boolean
        Public Property ShowPrintDialog As Boolean
    End Class

    ' ------------------------------------------------------------------------------------------------------------
    ' Storage
    ' ------------------------------------------------------------------------------------------------------------

    Friend Class CellData
        Public Value As Object
        Public Formula As String
        Public Computed As Boolean     ' Value is the result of the column's formula
        Public Style As StyleInfo
        Public Note As String

        Friend Function Copy() As CellData
            Dim c As CellData = DirectCast(MemberwiseClone(), CellData)
            If Style IsNot Nothing Then c.Style = Style.Copy()
            Return c
        End Function

        Friend ReadOnly Property bHasData As Boolean
            Get
                If Formula IsNot Nothing Then Return True
                If Computed OrElse Value Is Nothing OrElse TypeOf Value Is DBNull Then Return False
                Return Not (TypeOf Value Is String AndAlso CStr(Value).Length = 0)
            End Get
        End Property
    End Class

    Friend Enum AreaKind
        Data
        ColumnHeader
        RowHeader
        Corner
        Footer
    End Enum

    ''' <summary>A list of rows or of columns, created on demand, that grows, shrinks, and takes inserts and removals.</summary>
    Friend Class Axis(Of T As Class)
        Friend ReadOnly Items As New List(Of T)
        Private ReadOnly mMake As Func(Of T)
        Friend ReadOnly DefaultItem As T
        Private mCount As Integer
        Friend Init As Action(Of T)

        Friend Sub New(make As Func(Of T))
            mMake = make
            DefaultItem = make()
        End Sub

        Friend Property Count As Integer
            Get
                Return mCount
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                mCount = value
                If Items.Count > value Then Items.RemoveRange(value, Items.Count - value)
            End Set
        End Property

        Friend Function Item(i As Integer) As T
            If i < 0 Then Throw New ArgumentOutOfRangeException("index")
            While Items.Count <= i
                Items.Add(Nothing)
            End While
            If Items(i) Is Nothing Then
                Items(i) = mMake()
                If Init IsNot Nothing Then Init(Items(i))
            End If
            Return Items(i)
        End Function

        Friend Function Peek(i As Integer) As T
            If i < 0 OrElse i >= Items.Count Then Return Nothing
            Return Items(i)
        End Function

        Friend Sub Insert(i As Integer, n As Integer)
            If i < Items.Count Then Items.InsertRange(i, New T(n - 1) {})
            mCount += n
        End Sub

        Friend Sub Remove(i As Integer, n As Integer)
            If i < Items.Count Then Items.RemoveRange(i, Math.Min(n, Items.Count - i))
            mCount = Math.Max(0, mCount - n)
        End Sub

        Friend Sub Clear()
            Items.Clear()
            mCount = 0
        End Sub
    End Class

    ''' <summary>One block of cells of a sheet: its rows and columns and the cells stored by row.</summary>
    Friend Class Area
        Friend ReadOnly Sheet As SheetView
        Friend ReadOnly Kind As AreaKind
        Friend ReadOnly RowAxis As Axis(Of Row)
        Friend ReadOnly ColAxis As Axis(Of Column)
        Friend ReadOnly DefaultStyle As New StyleInfo
        ' rows of cells, each a dictionary by column
        Private ReadOnly mRows As New List(Of Dictionary(Of Integer, CellData))

        Friend Sub New(sheet As SheetView, kind As AreaKind, rows As Axis(Of Row), cols As Axis(Of Column))
            Me.Sheet = sheet
            Me.Kind = kind
            RowAxis = rows
            ColAxis = cols
        End Sub

        Friend ReadOnly Property RowCount As Integer
            Get
                Return RowAxis.Count
            End Get
        End Property

        Friend ReadOnly Property ColumnCount As Integer
            Get
                Return ColAxis.Count
            End Get
        End Property

        Friend Function Peek(r As Integer, c As Integer) As CellData
            If r < 0 OrElse r >= mRows.Count OrElse mRows(r) Is Nothing Then Return Nothing
            Dim d As CellData = Nothing
            mRows(r).TryGetValue(c, d)
            Return d
        End Function

        Friend Function GetOrAdd(r As Integer, c As Integer) As CellData
            If r < 0 OrElse c < 0 Then Throw New ArgumentOutOfRangeException("row/column")
            While mRows.Count <= r
                mRows.Add(Nothing)
            End While
            If mRows(r) Is Nothing Then mRows(r) = New Dictionary(Of Integer, CellData)
            Dim d As CellData = Nothing
            If Not mRows(r).TryGetValue(c, d) Then
                d = New CellData
                mRows(r)(c) = d
            End If
            Return d
        End Function

        Friend Sub SetData(r As Integer, c As Integer, d As CellData)
            If d Is Nothing Then
                If r < mRows.Count AndAlso mRows(r) IsNot Nothing Then mRows(r).Remove(c)
            Else
                GetOrAdd(r, c)
                mRows(r)(c) = d
            End If
        End Sub

        Friend Function RowCells(r As Integer) As Dictionary(Of Integer, CellData)
            If r < 0 OrElse r >= mRows.Count Then Return Nothing
            Return mRows(r)
        End Function

        Friend Sub SetRowCells(r As Integer, cells As Dictionary(Of Integer, CellData))
            While mRows.Count <= r
                mRows.Add(Nothing)
            End While
            mRows(r) = cells
        End Sub

        Friend Sub InsertRows(r As Integer, n As Integer)
            If r < mRows.Count Then mRows.InsertRange(r, New Dictionary(Of Integer, CellData)(n - 1) {})
        End Sub

        Friend Sub RemoveRows(r As Integer, n As Integer)
            If r < mRows.Count Then mRows.RemoveRange(r, Math.Min(n, mRows.Count - r))
        End Sub

        Friend Sub TrimRows(n As Integer)
            If mRows.Count > n Then mRows.RemoveRange(n, mRows.Count - n)
        End Sub

        Friend Sub TrimColumns(n As Integer)
            For Each d In mRows
                If d IsNot Nothing Then
                    Dim gone As New List(Of Integer)
                    For Each k In d.Keys
                        If k >= n Then gone.Add(k)
                    Next
                    For Each k In gone
                        d.Remove(k)
                    Next
                End If
            Next
        End Sub

        Friend Sub Clear()
            mRows.Clear()
        End Sub

        Friend ReadOnly Property StoredRowCount As Integer
            Get
                Return mRows.Count
            End Get
        End Property

        ' ---- style resolution: cell, then column (data area), then the area's default style ----
        Private Function Chain(r As Integer, c As Integer) As IEnumerable(Of StyleInfo)
            Dim l As New List(Of StyleInfo)(3)
            Dim d As CellData = Peek(r, c)
            If d IsNot Nothing AndAlso d.Style IsNot Nothing Then l.Add(d.Style)
            If Kind = AreaKind.Data OrElse Kind = AreaKind.ColumnHeader Then
                Dim ro As Row = RowAxis.Peek(r)
                If ro IsNot Nothing Then l.Add(ro.Style)
            End If
            If Kind = AreaKind.Data Then
                Dim col As Column = ColAxis.Peek(c)
                If col IsNot Nothing Then l.Add(col.Style)
            ElseIf Kind = AreaKind.RowHeader Then
                Dim col As Column = ColAxis.Peek(c)
                If col IsNot Nothing Then l.Add(col.Style)
            End If
            l.Add(DefaultStyle)
            Return l
        End Function

        Friend Function GetBackColor(r As Integer, c As Integer) As Color
            For Each s In Chain(r, c)
                If s.mBackColor.HasValue AndAlso Not s.mBackColor.Value.IsEmpty Then Return s.mBackColor.Value
            Next
            Return If(Kind = AreaKind.Data, Color.White, SystemColors.Control)
        End Function

        Friend Function GetForeColor(r As Integer, c As Integer) As Color
            For Each s In Chain(r, c)
                If s.mForeColor.HasValue AndAlso Not s.mForeColor.Value.IsEmpty Then Return s.mForeColor.Value
            Next
            Return Color.Black
        End Function

        Friend Function GetFont(r As Integer, c As Integer) As Font
            For Each s In Chain(r, c)
                If s.mFont IsNot Nothing Then Return s.mFont
            Next
            If Sheet.Owner IsNot Nothing Then Return Sheet.Owner.Font
            Return Control.DefaultFont
        End Function

        Friend Function GetCellType(r As Integer, c As Integer) As ICellType
            For Each s In Chain(r, c)
                If s.mCellType IsNot Nothing Then Return s.mCellType
            Next
            Return Nothing
        End Function

        Friend Function GetHAlign(r As Integer, c As Integer) As CellHorizontalAlignment
            For Each s In Chain(r, c)
                If s.mHAlign.HasValue Then Return s.mHAlign.Value
            Next
            Return If(Kind = AreaKind.Data, CellHorizontalAlignment.General, CellHorizontalAlignment.Center)
        End Function

        Friend Function GetVAlign(r As Integer, c As Integer) As CellVerticalAlignment
            For Each s In Chain(r, c)
                If s.mVAlign.HasValue Then Return s.mVAlign.Value
            Next
            Return CellVerticalAlignment.Center
        End Function

        Friend Function GetLocked(r As Integer, c As Integer) As Boolean
            For Each s In Chain(r, c)
                If s.mLocked.HasValue Then Return s.mLocked.Value
            Next
            Return False
        End Function

        Friend Function GetCanFocus(r As Integer, c As Integer) As Boolean
            For Each s In Chain(r, c)
                If s.mCanFocus.HasValue Then Return s.mCanFocus.Value
            Next
            Return True
        End Function

        ''' <summary>The value of a cell, with formulas worked out (data area).</summary>
        Friend Function GetValue(r As Integer, c As Integer) As Object
            If Kind = AreaKind.Data Then Sheet.EnsureCalculated()
            Dim d As CellData = Peek(r, c)
            If d Is Nothing Then Return Nothing
            If TypeOf d.Value Is FarPoint.CalcEngine.CalcError Then Return d.Value.ToString()
            Return d.Value
        End Function

        ''' <summary>The text a cell shows: its value formatted by its cell type.</summary>
        Friend Function GetText(r As Integer, c As Integer) As String
            Dim v As Object = GetValue(r, c)
            Dim ct As BaseCellType = TryCast(GetCellType(r, c), BaseCellType)
            If ct Is Nothing Then
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
                If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CDbl(v).ToString("G15", Globalization.CultureInfo.CurrentCulture)
                Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
            End If
            Return ct.Format(v)
        End Function

        Friend Sub SetValue(r As Integer, c As Integer, v As Object)
            Dim d As CellData = GetOrAdd(r, c)
            d.Value = v
            d.Formula = Nothing
            d.Computed = False
            Sheet.DataChanged()
        End Sub

        ''' <summary>Typed or pasted text: parsed by the cell type. False when the cell type rejects it.</summary>
        Friend Function SetText(r As Integer, c As Integer, text As String) As Boolean
            Dim ct As BaseCellType = TryCast(GetCellType(r, c), BaseCellType)
            Dim v As Object = Nothing
            If ct Is Nothing Then
                Dim d As Double
                If String.IsNullOrEmpty(text) Then
                    v = Nothing
                ElseIf Double.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then
                    v = d
                Else
                    v = text
                End If
            ElseIf Not ct.Parse(text, v) Then
                Return False
            End If
            SetValue(r, c, v)
            Return True
        End Function
    End Class

    ' ------------------------------------------------------------------------------------------------------------
    ' Public views: Cell, Cells, Row, Rows, Column, Columns, headers
    ' ------------------------------------------------------------------------------------------------------------

    ''' <summary>One cell or a block of cells; reading gives the first cell's setting, writing sets every cell of the block.</summary>
    Public Class Cell
        Friend ReadOnly mArea As Area
        Friend ReadOnly R1, C1, R2, C2 As Integer

        Friend Sub New(area As Area, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            mArea = area
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
        End Sub


        Private Sub ForEachCell(a As Action(Of CellData))
            For r As Integer = Math.Max(0, R1) To R2
                For c As Integer = Math.Max(0, C1) To C2
                    a(mArea.GetOrAdd(r, c))
                Next
            Next
            mArea.Sheet.Changed()
        End Sub

        Private Sub ForEachStyle(a As Action(Of StyleInfo))
            ForEachCell(Sub(d)
                            If d.Style Is Nothing Then d.Style = New StyleInfo
                            a(d.Style)
                        End Sub)
        End Sub

        Public Property Value As Object
            Get
                Return mArea.GetValue(R1, C1)
            End Get
            Set(v As Object)
                For r As Integer = Math.Max(0, R1) To R2
                    For c As Integer = Math.Max(0, C1) To C2
                        mArea.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Text As String
            Get
                Return mArea.GetText(R1, C1)
            End Get
            Set(v As String)
                For r As Integer = Math.Max(0, R1) To R2
                    For c As Integer = Math.Max(0, C1) To C2
                        If Not mArea.SetText(r, c, v) Then mArea.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Formula As String
            Get
                Dim d As CellData = mArea.Peek(R1, C1)
                If d Is Nothing OrElse d.Formula Is Nothing Then Return ""
                Return d.Formula
            End Get
            Set(v As String)
                If v IsNot Nothing AndAlso v.StartsWith("=") Then v = v.Substring(1)
                If String.IsNullOrEmpty(v) Then v = Nothing
                ForEachCell(Sub(d)
                                d.Formula = v
                                d.Computed = False
                                d.Value = Nothing
                            End Sub)
                If v IsNot Nothing Then mArea.Sheet.mHasFormulas = True
                mArea.Sheet.DataChanged()
            End Set
        End Property

        Public Property Note As String
            Get
                Dim d As CellData = mArea.Peek(R1, C1)
                Return If(d Is Nothing OrElse d.Note Is Nothing, "", d.Note)
            End Get
            Set(v As String)
                ForEachCell(Sub(d) d.Note = v)
            End Set
        End Property

        Public Property CellType As ICellType
            Get
                Return mArea.GetCellType(R1, C1)
            End Get
            Set(v As ICellType)
                ForEachStyle(Sub(s) s.mCellType = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mArea.GetFont(R1, C1)
            End Get
            Set(v As Font)
                ForEachStyle(Sub(s) s.mFont = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mArea.GetBackColor(R1, C1)
            End Get
            Set(v As Color)
                ForEachStyle(Sub(s) s.mBackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mArea.GetForeColor(R1, C1)
            End Get
            Set(v As Color)
                ForEachStyle(Sub(s) s.mForeColor = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mArea.GetHAlign(R1, C1)
            End Get
            Set(v As CellHorizontalAlignment)
                ForEachStyle(Sub(s) s.mHAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mArea.GetVAlign(R1, C1)
            End Get
            Set(v As CellVerticalAlignment)
                ForEachStyle(Sub(s) s.mVAlign = v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return mArea.GetLocked(R1, C1)
            End Get
            Set(v As Boolean)
                ForEachStyle(Sub(s) s.mLocked = v)
            End Set
        End Property


    End Class

    Public Class Cells
        Friend ReadOnly mArea As Area
        Friend Sub New(area As Area)
            mArea = area
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(mArea, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(mArea, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    Public Class Row
        Friend mHeight As Single = -1
        Friend mAxis As Axis(Of Row)
        Friend mAreas As Area()
        Friend ReadOnly Style As New StyleInfo
        Private mVisible As Boolean = True
        Public Property Resizable As Boolean = True
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If mAreas IsNot Nothing AndAlso mAreas.Length > 0 Then mAreas(0).Sheet.Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(Style.Font, If(mAreas IsNot Nothing AndAlso mAreas.Length > 0, mAreas(0).GetFont(-1, -1), Control.DefaultFont))
            End Get
            Set(value As Font)
                Style.Font = value
                If mAreas IsNot Nothing AndAlso mAreas.Length > 0 Then mAreas(0).Sheet.Changed()
            End Set
        End Property

        Public Property Height As Single
            Get
                If mHeight >= 0 Then Return mHeight
                If mAxis IsNot Nothing AndAlso mAxis.DefaultItem IsNot Me Then Return mAxis.DefaultItem.Height
                Return 20
            End Get
            Set(value As Single)
                mHeight = value
                If mAreas IsNot Nothing AndAlso mAreas.Length > 0 Then mAreas(0).Sheet.Changed()
            End Set
        End Property

        Private mIndex As Integer = -1
        Friend ReadOnly Property Index As Integer
            Get
                If mAxis Is Nothing Then Return -1
                If mIndex >= 0 AndAlso mIndex < mAxis.Items.Count AndAlso mAxis.Items(mIndex) Is Me Then Return mIndex
                mIndex = mAxis.Items.IndexOf(Me)
                Return mIndex
            End Get
        End Property

        ''' <summary>The height that shows the tallest cell of the row (all areas the row runs through).</summary>
        Public Function GetPreferredHeight() As Single
            Dim i As Integer = Index
            Dim h As Single = 0
            If i < 0 OrElse mAreas Is Nothing Then Return Height
            For Each a In mAreas
                h = Math.Max(h, a.Sheet.PreferredRowHeight(a, i))
            Next
            Return If(h > 0, h, Height)
        End Function
    End Class

    Public Class Column
        Friend mWidth As Single = -1
        Friend mAxis As Axis(Of Column)
        Friend mAreas As Area()
        Friend mLabel As String
        Friend mFormula As String
        Friend ReadOnly Style As New StyleInfo
        Friend mVisible As Boolean = True
        Public Property Resizable As Boolean = True
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        Public Overridable Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If mAreas IsNot Nothing AndAlso mAreas.Length > 0 Then mAreas(0).Sheet.Changed()
            End Set
        End Property

        Public Overridable Property Width As Single
            Get
                If mWidth >= 0 Then Return mWidth
                If mAxis IsNot Nothing AndAlso mAxis.DefaultItem IsNot Me Then Return mAxis.DefaultItem.Width
                Return 64
            End Get
            Set(value As Single)
                mWidth = value
                If mAreas IsNot Nothing AndAlso mAreas.Length > 0 Then mAreas(0).Sheet.Changed()
            End Set
        End Property

        Private mIndex As Integer = -1
        Friend ReadOnly Property Index As Integer
            Get
                If mAxis Is Nothing Then Return -1
                If mIndex >= 0 AndAlso mIndex < mAxis.Items.Count AndAlso mAxis.Items(mIndex) Is Me Then Return mIndex
                mIndex = mAxis.Items.IndexOf(Me)
                Return mIndex
            End Get
        End Property

        Private ReadOnly Property Sheet As SheetView
            Get
                If mAreas Is Nothing OrElse mAreas.Length = 0 Then Return Nothing
                Return mAreas(0).Sheet
            End Get
        End Property

        ''' <summary>Header text of the column (the last column-header row).</summary>
        Public Property Label As String
            Get
                Dim sv As SheetView = Sheet
                If sv IsNot Nothing AndAlso sv.ColumnHeaderRowCount > 0 AndAlso Index >= 0 AndAlso mAreas(0).Kind = AreaKind.Data Then
                    Return sv.ColumnHeader.Cells(sv.ColumnHeaderRowCount - 1, Index).Text
                End If
                Return If(mLabel, "")
            End Get
            Set(value As String)
                mLabel = value
                Dim sv As SheetView = Sheet
                If sv IsNot Nothing AndAlso sv.ColumnHeaderRowCount > 0 AndAlso Index >= 0 AndAlso mAreas(0).Kind = AreaKind.Data Then
                    sv.ColumnHeader.Cells(sv.ColumnHeaderRowCount - 1, Index).Value = value
                End If
            End Set
        End Property

        ''' <summary>A formula that every row of the column works out (unless the cell holds its own value or formula).</summary>
        Public Property Formula As String
            Get
                Return If(mFormula, "")
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso value.StartsWith("=") Then value = value.Substring(1)
                mFormula = If(String.IsNullOrEmpty(value), Nothing, value)
                If Sheet IsNot Nothing Then
                    If mFormula IsNot Nothing Then Sheet.mHasFormulas = True
                    Sheet.DataChanged()
                End If
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return Style.BackColor
            End Get
            Set(v As Color)
                Style.BackColor = v : Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return Style.ForeColor
            End Get
            Set(v As Color)
                Style.ForeColor = v : Changed()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return If(Style.Font, If(Sheet IsNot Nothing, mAreas(0).GetFont(-1, Index), Control.DefaultFont))
            End Get
            Set(v As Font)
                Style.Font = v : Changed()
            End Set
        End Property
        Public Property CellType As ICellType
            Get
                Return Style.CellType
            End Get
            Set(v As ICellType)
                Style.CellType = v : Changed()
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Style.HorizontalAlignment
            End Get
            Set(v As CellHorizontalAlignment)
                Style.HorizontalAlignment = v : Changed()
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Style.VerticalAlignment
            End Get
            Set(v As CellVerticalAlignment)
                Style.VerticalAlignment = v : Changed()
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return Style.Locked
            End Get
            Set(v As Boolean)
                Style.Locked = v : Changed()
            End Set
        End Property
        Public Property CanFocus As Boolean
            Get
                Return Style.CanFocus
            End Get
            Set(v As Boolean)
                Style.CanFocus = v : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Sheet IsNot Nothing Then Sheet.Changed()
        End Sub

        ''' <summary>The width that shows the widest cell of the column (all areas the column runs through).</summary>
        Public Function GetPreferredWidth() As Single
            Dim i As Integer = Index
            Dim w As Single = 0
            If i < 0 OrElse mAreas Is Nothing Then Return Width
            For Each a In mAreas
                w = Math.Max(w, a.Sheet.PreferredColumnWidth(a, i))
            Next
            Return If(w > 0, w, Width)
        End Function
    End Class

    Public Class Rows
        Implements IEnumerable
        Friend ReadOnly mAxis As Axis(Of Row)
        Friend Sub New(axis As Axis(Of Row))
            mAxis = axis
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return mAxis.Item(index)
            End Get
        End Property
        Public Function [Get](index As Integer) As Row
            Return mAxis.Item(index)
        End Function
        Public ReadOnly Property [Default] As Row
            Get
                Return mAxis.DefaultItem
            End Get
        End Property
        ''' <summary>
        ''' Count is Friend here, so outside code cannot read the number of rows through a Rows
        ''' object. Spread's Rows collection exposes Count publicly.
        ''' </summary>
        Friend ReadOnly Property Count As Integer
            Get
                Return mAxis.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of Row)
            For i As Integer = 0 To mAxis.Count - 1
                l.Add(mAxis.Item(i))
            Next
            Return l.GetEnumerator()
        End Function
    End Class

    Public Class Columns
        Implements IEnumerable
        Friend ReadOnly mAxis As Axis(Of Column)
        Friend Sub New(axis As Axis(Of Column))
            mAxis = axis
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return mAxis.Item(index)
            End Get
        End Property
        ''' <summary>Columns column to column2: reading gives the first; the programs set widths through it.</summary>
        Default Public ReadOnly Property Item(column As Integer, column2 As Integer) As Column
            Get
                ' In this stub only Width and Visible reach every column of the span. Other
                ' settings made through the returned object, such as BackColor, Font, CellType,
                ' Label or Formula, land on that object's own fields and change no column of the
                ' sheet. In Spread, settings on a column range apply to each column in it.
                Return New ColumnSpan(Me, Math.Min(column, column2), Math.Max(column, column2))
            End Get
        End Property
        Public Function [Get](index As Integer) As Column
            Return mAxis.Item(index)
        End Function
        Public ReadOnly Property [Default] As Column
            Get
                Return mAxis.DefaultItem
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return mAxis.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of Column)
            For i As Integer = 0 To mAxis.Count - 1
                l.Add(mAxis.Item(i))
            Next
            Return l.GetEnumerator()
        End Function
    End Class

    ''' <summary>Columns(i, j): a column object whose settings go to every column from i to j.</summary>
    Friend Class ColumnSpan
        Inherits Column
        Friend Sub New(cols As Columns, c1 As Integer, c2 As Integer)
            Me.Cols = cols : Me.C1 = c1 : Me.C2 = c2
            Dim first As Column = cols.mAxis.Item(c1)
            mAxis = first.mAxis : mAreas = first.mAreas
        End Sub
        Private ReadOnly Cols As Columns
        Private ReadOnly C1, C2 As Integer
        Friend Sub Apply(a As Action(Of Column))
            For c As Integer = C1 To C2
                a(Cols.mAxis.Item(c))
            Next
        End Sub
        Public Overrides Property Width As Single
            Get
                Return Cols.mAxis.Item(C1).Width
            End Get
            Set(v As Single)
                Apply(Sub(x) x.Width = v)
            End Set
        End Property
        Public Overrides Property Visible As Boolean
            Get
                Return Cols.mAxis.Item(C1).Visible
            End Get
            Set(v As Boolean)
                Apply(Sub(x) x.Visible = v)
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Friend ReadOnly mSheet As SheetView
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(mSheet.mColHeader)
            End Get
        End Property
        Public Property DefaultStyle As StyleInfo
            Get
                Return mSheet.mColHeader.DefaultStyle
            End Get
            Set(v As StyleInfo)
                CopyStyle(v, mSheet.mColHeader.DefaultStyle)
            End Set
        End Property
        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mSheet.mHeaderRows)
            End Get
        End Property
        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mSheet.mCols)
            End Get
        End Property
        Public Property AutoText As HeaderAutoText = HeaderAutoText.Letters
        Public Property Visible As Boolean = True
        Public Property RowCount As Integer
            Get
                Return mSheet.ColumnHeaderRowCount
            End Get
            Set(v As Integer)
                mSheet.ColumnHeaderRowCount = v
            End Set
        End Property

        Friend Shared Sub CopyStyle(src As StyleInfo, dst As StyleInfo)
            If src Is Nothing Then Return
            dst.mBackColor = src.mBackColor : dst.mForeColor = src.mForeColor : dst.mFont = src.mFont
            dst.mCellType = src.mCellType : dst.mHAlign = src.mHAlign : dst.mVAlign = src.mVAlign
            dst.mLocked = src.mLocked : dst.mCanFocus = src.mCanFocus
            dst.NoteIndicatorColor = src.NoteIndicatorColor : dst.Parent = src.Parent : dst.Border = src.Border : dst.Renderer = src.Renderer
        End Sub
    End Class

    Public Class RowHeader
        Friend ReadOnly mSheet As SheetView
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(mSheet.mRowHeader)
            End Get
        End Property
        Public Property DefaultStyle As StyleInfo
            Get
                Return mSheet.mRowHeader.DefaultStyle
            End Get
            Set(v As StyleInfo)
                ColumnHeader.CopyStyle(v, mSheet.mRowHeader.DefaultStyle)
            End Set
        End Property
        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mSheet.mRows)
            End Get
        End Property
        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mSheet.mHeaderCols)
            End Get
        End Property
        Public Property AutoTextIndex As Integer = -1
        Public Property Visible As Boolean = True
        Public Property ColumnCount As Integer
            Get
                Return mSheet.RowHeaderColumnCount
            End Get
            Set(v As Integer)
                mSheet.RowHeaderColumnCount = v
            End Set
        End Property
    End Class

    Public Class SheetCorner
        Friend ReadOnly mSheet As SheetView
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(mSheet.mCorner)
            End Get
        End Property
        Public Property DefaultStyle As StyleInfo
            Get
                Return mSheet.mCorner.DefaultStyle
            End Get
            Set(v As StyleInfo)
                ColumnHeader.CopyStyle(v, mSheet.mCorner.DefaultStyle)
            End Set
        End Property
        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mSheet.mHeaderCols)
            End Get
        End Property
        Public Property RowCount As Integer
            Get
                Return mSheet.ColumnHeaderRowCount
            End Get
            Set(v As Integer)
                mSheet.ColumnHeaderRowCount = v
            End Set
        End Property
        Public Property ColumnCount As Integer
            Get
                Return mSheet.RowHeaderColumnCount
            End Get
            Set(v As Integer)
                mSheet.RowHeaderColumnCount = v
            End Set
        End Property
    End Class

    Public Class ColumnFooter
        Friend ReadOnly mSheet As SheetView
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public Property DefaultStyle As StyleInfo
            Get
                Return mSheet.mFooter.DefaultStyle
            End Get
            Set(v As StyleInfo)
                ColumnHeader.CopyStyle(v, mSheet.mFooter.DefaultStyle)
            End Set
        End Property
        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mSheet.mCols)
            End Get
        End Property
        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mSheet.mFooterRows)
            End Get
        End Property
        Public Property RowCount As Integer
            Get
                Return mSheet.mFooterRows.Count
            End Get
            Set(v As Integer)
                mSheet.mFooterRows.Count = v
            End Set
        End Property
    End Class

    Public Class FilterBar
        Public Property DefaultStyle As New StyleInfo
    End Class

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

    ''' <summary>A block of cells: first row and column, and the numbers of rows and columns (-1: all).</summary>
    Public Class CellRange
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer
        Public Sub New(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Me.Row = row : Me.Column = column : Me.RowCount = rowCount : Me.ColumnCount = columnCount
        End Sub
    End Class

    ''' <summary>The cells' data of a sheet (the programs cast it to IRangeSupport).</summary>
    Public Interface ISheetDataModel
    End Interface

    ''' <summary>
    ''' Only Clear is declared here. Spread's IRangeSupport also declares members that copy, move
    ''' and swap ranges of cells.
    ''' </summary>
    Public Interface IRangeSupport
        Sub Clear(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
    End Interface

End Namespace
