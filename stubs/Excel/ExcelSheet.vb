' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project from
' the programs' own calls; it is not Excel. A worksheet keeps its cells (values, formulas as text, formats as
' plain properties), column widths, row heights, hidden rows/columns, selection and chart objects in memory.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>One cell's contents and formats.</summary>
    Friend Class XCell
        Friend ReadOnly Row As Integer
        Friend ReadOnly Col As Integer
        Friend Value As Object
        Friend Formula As String
        Friend Fmt As Dictionary(Of String, Object)

        Friend Sub New(r As Integer, c As Integer)
            Row = r
            Col = c
        End Sub

        Friend ReadOnly Property IsEmpty As Boolean
            Get
                Return Value Is Nothing AndAlso Formula Is Nothing AndAlso (Fmt Is Nothing OrElse Fmt.Count = 0)
            End Get
        End Property
    End Class

    ''' <summary>The members the programs reach on a worksheet (the real library declares them on _Worksheet).</summary>
    Public MustInherit Class _Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384

        Friend ReadOnly Book As Workbook
        Private _name As String
        Friend ReadOnly CellMap As New Dictionary(Of Long, XCell)
        Friend ReadOnly ColWidths As New Dictionary(Of Integer, Double)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)
        Friend ReadOnly HiddenRows As New HashSet(Of Integer)
        Friend ReadOnly HiddenCols As New HashSet(Of Integer)
        Friend ReadOnly ColFmt As New Dictionary(Of Integer, Dictionary(Of String, Object))
        Friend ReadOnly RowFmt As New Dictionary(Of Integer, Dictionary(Of String, Object))
        Friend ReadOnly ChartObjs As New List(Of ChartObject)
        Friend SelectionRange As Range
        Private _visible As XlSheetVisibility = XlSheetVisibility.xlSheetVisible

        Friend Sub New(book As Workbook, name As String)
            Me.Book = book
            _name = name
        End Sub

        Friend ReadOnly Property Me_ As Worksheet
            Get
                Return DirectCast(Me, Worksheet)
            End Get
        End Property

        Friend Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) * 100000L + c
        End Function

        ''' <summary>A column width or row height: the one set, or the standard one.</summary>
        Friend Shared Function SizeOf(d As Dictionary(Of Integer, Double), k As Integer, standard As Double) As Double
            Dim v As Double
            If d.TryGetValue(k, v) Then Return v
            Return standard
        End Function

        Friend Function GetCell(r As Integer, c As Integer) As XCell
            Dim x As XCell = Nothing
            CellMap.TryGetValue(Key(r, c), x)
            Return x
        End Function

        Friend Function MakeCell(r As Integer, c As Integer) As XCell
            Dim k As Long = Key(r, c)
            Dim x As XCell = Nothing
            If Not CellMap.TryGetValue(k, x) Then
                x = New XCell(r, c)
                CellMap(k) = x
            End If
            Return x
        End Function

        ''' <summary>Last row and column holding anything (0 when the sheet is empty).</summary>
        Friend Sub Extent(ByRef lastRow As Integer, ByRef lastCol As Integer, Optional ByRef firstRow As Integer = 0, Optional ByRef firstCol As Integer = 0)
            lastRow = 0 : lastCol = 0 : firstRow = 0 : firstCol = 0
            For Each x As XCell In CellMap.Values
                If x.IsEmpty Then Continue For
                If x.Row > lastRow Then lastRow = x.Row
                If x.Col > lastCol Then lastCol = x.Col
                If firstRow = 0 OrElse x.Row < firstRow Then firstRow = x.Row
                If firstCol = 0 OrElse x.Col < firstCol Then firstCol = x.Col
            Next
        End Sub

        Friend Sub Changed()
            Book.Saved = False
            If XlState.ScreenUpdating Then XlState.Touch()
        End Sub

        Public ReadOnly Property Parent As Object
            Get
                Return Book
            End Get
        End Property

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                ' This stub only rejects a name that another sheet already holds. Excel also
                ' rejects an empty name, a name longer than 31 characters, and a name containing
                ' any of : \ / ? * [ or ].
                Dim other As Worksheet = Book.FindSheet(value)
                If other IsNot Nothing AndAlso other IsNot Me Then
                    Throw New COMException("That name is already taken. Try a different one.", &H800A03EC)
                End If
                _name = value
                Changed()
            End Set
        End Property

        Public Property Visible As XlSheetVisibility
            Get
                Return _visible
            End Get
            Set(value As XlSheetVisibility)
                ' Any visibility is accepted here, even on the last visible sheet. Excel raises an
                ' error when a change would hide the workbook's last visible sheet.
                _visible = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me_, 1, 1, MaxRows, MaxCols)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me_, 1, 1, MaxRows, MaxCols, RangeMode.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me_, 1, 1, MaxRows, MaxCols, RangeMode.Columns)
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:B9"), Range("A:C"), Range(cell1, cell2).</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim r1 As Range = ToRange(Cell1)
                If XlArgs.IsMissing(Cell2) Then Return r1
                Dim r2 As Range = ToRange(Cell2)
                Return New Range(Me_, Math.Min(r1.R1, r2.R1), Math.Min(r1.C1, r2.C1), Math.Max(r1.R2, r2.R2), Math.Max(r1.C2, r2.C2))
            End Get
        End Property

        Private Function ToRange(c As Object) As Range
            If TypeOf c Is Range Then Return DirectCast(c, Range)
            Return Global.Microsoft.Office.Interop.Excel.Range.Parse(Me_, CStr(c))
        End Function

        ''' <summary>The rectangle from the first to the last cell holding anything (A1 alone when empty).</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim lr, lc, fr, fc As Integer
                Extent(lr, lc, fr, fc)
                If lr = 0 Then Return New Range(Me_, 1, 1, 1, 1)
                Return New Range(Me_, fr, fc, lr, lc)
            End Get
        End Property

        Public Function ChartObjects(Optional Index As Object = Nothing) As Object
            Dim co As New ChartObjects(Me_)
            If XlArgs.IsMissing(Index) Then Return co
            Return co.Item(Index)
        End Function

        Public Sub Activate()
            ' This stub activates a hidden sheet as well. Excel raises an error when Activate is
            ' called on a sheet that is not visible.
            Book.ActiveWs = Me_
            Book.ActivateBook()
            XlState.RaiseSheetActivate(Me_)
        End Sub

        Public Sub Delete()
            ' This stub deletes the sheet at once, without asking. Excel shows a confirmation
            ' prompt first when DisplayAlerts is True and the sheet holds data.
            If Not Book.SheetList.Any(Function(s) s.Visible = XlSheetVisibility.xlSheetVisible AndAlso s IsNot Me) Then
                Throw New COMException("A workbook must contain at least one visible worksheet.", &H800A03EC)
            End If
            Dim i As Integer = Book.SheetList.IndexOf(Me_)
            Book.SheetList.Remove(Me_)
            If Book.ActiveWs Is Me Then Book.ActiveWs = If(Book.SheetList.Count > 0, Book.SheetList(Math.Min(i, Book.SheetList.Count - 1)), Nothing)
            Book.Saved = False
            XlState.Touch()
        End Sub

        ''' <summary>Copies the sheet before or after a sheet (in any workbook), or into a new workbook when neither is given.</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim b As Worksheet = TryCast(Before, Worksheet)
            Dim a As Worksheet = TryCast(After, Worksheet)
            Dim target As Workbook
            If b Is Nothing AndAlso a Is Nothing Then
                XlState.BookCounter += 1
                target = New Workbook(Book.App, "Book" & XlState.BookCounter, Nothing)
            Else
                target = If(b IsNot Nothing, b.Book, a.Book)
            End If
            Dim nm As String = _name
            Dim k As Integer = 1
            While target.FindSheet(nm) IsNot Nothing
                k += 1
                nm = _name & " (" & k & ")"
            End While
            Dim ws As Worksheet = target.NewSheet(b, a, nm)
            CopyContentsTo(ws)
            ws.Activate()
        End Sub

        Private Sub CopyContentsTo(ws As Worksheet)
            For Each x As XCell In CellMap.Values
                Dim y As XCell = ws.MakeCell(x.Row, x.Col)
                y.Value = x.Value
                y.Formula = x.Formula
                If x.Fmt IsNot Nothing Then y.Fmt = New Dictionary(Of String, Object)(x.Fmt)
            Next
            For Each kv In ColWidths : ws.ColWidths(kv.Key) = kv.Value : Next
            For Each kv In RowHeights : ws.RowHeights(kv.Key) = kv.Value : Next
            For Each kv In ColFmt : ws.ColFmt(kv.Key) = New Dictionary(Of String, Object)(kv.Value) : Next
            For Each kv In RowFmt : ws.RowFmt(kv.Key) = New Dictionary(Of String, Object)(kv.Value) : Next
            ws.HiddenRows.UnionWith(HiddenRows)
            ws.HiddenCols.UnionWith(HiddenCols)
            For Each co As ChartObject In ChartObjs
                ws.ChartObjs.Add(co.CloneTo(ws))
            Next
        End Sub
    End Class

    Public Class Worksheet
        Inherits _Worksheet
        Implements DocEvents_Event

        Friend Sub New(book As Workbook, name As String)
            MyBase.New(book, name)
            SelectionRange = New Range(Me, 1, 1, 1, 1)
        End Sub

        Public Event SelectionChange As DocEvents_SelectionChangeEventHandler Implements DocEvents_Event.SelectionChange

        Friend Sub SetSelection(r As Range, raise As Boolean)
            SelectionRange = r
            If raise Then RaiseEvent SelectionChange(r)
        End Sub
    End Class

End Namespace
