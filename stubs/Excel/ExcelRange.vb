' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project from
' the programs' own calls; it is not Excel. A Range is a rectangle of one worksheet's cells: what is written
' through it (values, formulas as text, formats as plain properties) is kept in the sheet and given back.
' Formulas are kept as text and not calculated.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeMode
        Cells
        Rows
        Columns
    End Enum

    ''' <summary>Where formats (Font, Interior, Border, alignment...) are kept: a range's cells or a chart element.</summary>
    Friend Interface IFmtTarget
        Function GetFmt(key As String) As Object
        Sub SetFmt(key As String, value As Object)
    End Interface

    ''' <summary>Formats of a chart element, kept by name.</summary>
    Friend Class FmtBag
        Implements IFmtTarget
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Changed As Action

        Public Function GetFmt(key As String) As Object Implements IFmtTarget.GetFmt
            Dim v As Object = Nothing
            Values.TryGetValue(key, v)
            Return v
        End Function

        Public Sub SetFmt(key As String, value As Object) Implements IFmtTarget.SetFmt
            Values(key) = value
            If Changed IsNot Nothing Then Changed()
        End Sub

        Friend Function Clone() As FmtBag
            Dim b As New FmtBag
            For Each kv In Values : b.Values(kv.Key) = kv.Value : Next
            Return b
        End Function
    End Class

    Public Class Range
        Implements IFmtTarget

        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Friend ReadOnly Mode As RangeMode

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional mode As RangeMode = RangeMode.Cells)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > _Worksheet.MaxRows OrElse c2 > _Worksheet.MaxCols OrElse r2 < r1 OrElse c2 < c1 Then
                Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
            End If
            Me.Sheet = sheet
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            Me.Mode = mode
        End Sub

#Region "Addresses"
        ''' <summary>Column letters to number: "A" = 1, "AA" = 27.</summary>
        Friend Shared Function ColNumber(letters As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function

        Friend Shared Function ColLetters(c As Integer) As String
            Dim s As String = String.Empty
            While c > 0
                Dim m As Integer = (c - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>Reads "A1", "$A$1:$B$9", "A:C", "3:5" on the sheet.</summary>
        Friend Shared Function Parse(sheet As Worksheet, address As String) As Range
            Dim a As String = address.Replace("$", "").Trim()
            If a.Contains("!") Then a = a.Substring(a.LastIndexOf("!"c) + 1)
            Dim parts() As String = a.Split(":"c)
            Dim rr1, cc1, rr2, cc2 As Integer
            ParsePart(parts(0), rr1, cc1)
            If parts.Length > 1 Then ParsePart(parts(1), rr2, cc2) Else rr2 = rr1 : cc2 = cc1
            Dim mode As RangeMode = RangeMode.Cells
            If cc1 = 0 AndAlso cc2 = 0 Then cc1 = 1 : cc2 = _Worksheet.MaxCols : mode = RangeMode.Rows
            If rr1 = 0 AndAlso rr2 = 0 Then rr1 = 1 : rr2 = _Worksheet.MaxRows : mode = RangeMode.Columns
            If rr1 = 0 OrElse cc1 = 0 OrElse rr2 = 0 OrElse cc2 = 0 Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
            Return New Range(sheet, Math.Min(rr1, rr2), Math.Min(cc1, cc2), Math.Max(rr1, rr2), Math.Max(cc1, cc2), mode)
        End Function

        Private Shared Sub ParsePart(p As String, ByRef r As Integer, ByRef c As Integer)
            Dim i As Integer = 0
            While i < p.Length AndAlso Char.IsLetter(p(i))
                i += 1
            End While
            Dim letters As String = p.Substring(0, i)
            Dim digits As String = p.Substring(i)
            If (letters.Length = 0 AndAlso digits.Length = 0) OrElse (digits.Length > 0 AndAlso Not digits.All(AddressOf Char.IsDigit)) Then
                Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
            End If
            c = If(letters.Length > 0, ColNumber(letters), 0)
            r = If(digits.Length > 0, Integer.Parse(digits, CultureInfo.InvariantCulture), 0)
        End Sub

        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                         Optional ReferenceStyle As Object = Nothing, Optional External As Object = Nothing,
                                         Optional RelativeTo As Object = Nothing) As String
            Get
                Dim ra As Boolean = XlArgs.IsMissing(RowAbsolute) OrElse CBool(RowAbsolute)
                Dim ca As Boolean = XlArgs.IsMissing(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
                Dim rp As String = If(ra, "$", "")
                Dim cp As String = If(ca, "$", "")
                ' ReferenceStyle, External and RelativeTo are ignored, so the text is always
                ' A1-style with no book or sheet name; whole rows or columns also come out with
                ' both corner cells rather than Excel's form such as "$A:$C".
                Dim s As String = cp & ColLetters(C1) & rp & R1
                If R2 <> R1 OrElse C2 <> C1 Then s &= ":" & cp & ColLetters(C2) & rp & R2
                Return s
            End Get
        End Property
#End Region

#Region "Cells of the range"
        ''' <summary>The cells of the range that exist in the sheet (holding a value, formula or format).</summary>
        Friend Function ExistingCells() As List(Of XCell)
            Dim l As New List(Of XCell)
            If CLng(R2 - R1 + 1) * (C2 - C1 + 1) <= Sheet.CellMap.Count Then
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        Dim x As XCell = Sheet.GetCell(r, c)
                        If x IsNot Nothing Then l.Add(x)
                    Next
                Next
            Else
                For Each x As XCell In Sheet.CellMap.Values
                    If x.Row >= R1 AndAlso x.Row <= R2 AndAlso x.Col >= C1 AndAlso x.Col <= C2 Then l.Add(x)
                Next
                l.Sort(Function(a, b) If(a.Row <> b.Row, a.Row.CompareTo(b.Row), a.Col.CompareTo(b.Col)))
            End If
            Return l
        End Function

        Private ReadOnly Property IsSingle As Boolean
            Get
                Return R1 = R2 AndAlso C1 = C2
            End Get
        End Property

        Private ReadOnly Property Huge As Boolean
            Get
                Return CLng(R2 - R1 + 1) * (C2 - C1 + 1) > 200000
            End Get
        End Property

        ''' <summary>Bottom-right corner of what is read back from a large range: clipped to the sheet's used part.</summary>
        Private Sub ReadExtent(ByRef rEnd As Integer, ByRef cEnd As Integer)
            rEnd = R2 : cEnd = C2
            If Huge Then
                Dim lr, lc As Integer
                Sheet.Extent(lr, lc)
                rEnd = Math.Max(R1, Math.Min(R2, lr))
                cEnd = Math.Max(C1, Math.Min(C2, lc))
            End If
        End Sub

        Private Function CellValue(r As Integer, c As Integer) As Object
            Dim x As XCell = Sheet.GetCell(r, c)
            If x Is Nothing Then Return Nothing
            Return x.Value
        End Function

        Private Sub SetCellValue(r As Integer, c As Integer, v As Object)
            If TypeOf v Is Range Then v = DirectCast(v, Range).Value
            If TypeOf v Is DBNull Then v = Nothing
            If TypeOf v Is String AndAlso DirectCast(v, String).Length = 0 Then v = Nothing
            If TypeOf v Is String AndAlso DirectCast(v, String).StartsWith("=") Then
                Dim x As XCell = Sheet.MakeCell(r, c)
                x.Formula = CStr(v)
                x.Value = Nothing
                Return
            End If
            If v Is Nothing Then
                Dim x As XCell = Sheet.GetCell(r, c)
                If x IsNot Nothing Then x.Value = Nothing : x.Formula = Nothing
                Return
            End If
            If TypeOf v Is Char Then v = v.ToString()
            If TypeOf v Is Boolean OrElse TypeOf v Is String OrElse TypeOf v Is Date Then
            ElseIf XlArgs.IsNumber(v) Then
                v = Convert.ToDouble(v, CultureInfo.InvariantCulture)
            Else
                v = v.ToString()
            End If
            Dim y As XCell = Sheet.MakeCell(r, c)
            y.Value = v
            y.Formula = Nothing
        End Sub

        ''' <summary>A single cell's value; for several cells a 1-based (row, column) array, as Excel gives.</summary>
        Private Function GetValues(asText As Boolean) As Object
            If IsSingle Then
                Return If(asText, CType(CellText(R1, C1), Object), CellValue(R1, C1))
            End If
            Dim rEnd, cEnd As Integer
            ' Excel returns an array the size of the whole range; here a range of more than 200000
            ' cells is clipped to the sheet's used part, so the array can have fewer rows and
            ' columns.
            ReadExtent(rEnd, cEnd)
            Dim a As Array = Array.CreateInstance(GetType(Object), New Integer() {rEnd - R1 + 1, cEnd - C1 + 1}, New Integer() {1, 1})
            For r As Integer = R1 To rEnd
                For c As Integer = C1 To cEnd
                    a.SetValue(If(asText, CType(CellText(r, c), Object), CellValue(r, c)), r - R1 + 1, c - C1 + 1)
                Next
            Next
            Return a
        End Function

        Private Sub SetValues(value As Object)
            If TypeOf value Is Range Then value = DirectCast(value, Range).Value
            If TypeOf value Is Array AndAlso DirectCast(value, Array).Rank = 2 Then
                Dim a As Array = DirectCast(value, Array)
                Dim lr As Integer = a.GetLowerBound(0), lc As Integer = a.GetLowerBound(1)
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        Dim i As Integer = r - R1, j As Integer = c - C1
                        If i < a.GetLength(0) AndAlso j < a.GetLength(1) Then SetCellValue(r, c, a.GetValue(lr + i, lc + j)) Else SetCellValue(r, c, Nothing)
                    Next
                Next
            ElseIf TypeOf value Is Array AndAlso DirectCast(value, Array).Rank = 1 Then
                Dim a As Array = DirectCast(value, Array)
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        Dim j As Integer = c - C1
                        ' Columns past the end of the array are emptied here; Excel puts #N/A in
                        ' them.
                        SetCellValue(r, c, If(j < a.Length, a.GetValue(a.GetLowerBound(0) + j), Nothing))
                    Next
                Next
            Else
                If Huge Then
                    ' With more than 200000 cells only cells that already exist get the value, so
                    ' empty cells stay empty, while Excel fills every cell of the range.
                    For Each x As XCell In ExistingCells() : SetCellValue(x.Row, x.Col, value) : Next
                Else
                    For r As Integer = R1 To R2
                        For c As Integer = C1 To C2
                            SetCellValue(r, c, value)
                        Next
                    Next
                End If
            End If
            Sheet.Changed()
        End Sub

        ''' <summary>What the cell shows: its value through its number format.</summary>
        Friend Function CellText(r As Integer, c As Integer) As String
            Dim x As XCell = Sheet.GetCell(r, c)
            If x Is Nothing Then Return String.Empty
            Dim v As Object = x.Value
            If v Is Nothing Then Return String.Empty
            Dim nf As String = TryCast(FmtOf(r, c, "NumberFormat"), String)
            If TypeOf v Is Double Then
                Dim d As Double = CDbl(v)
                If String.IsNullOrEmpty(nf) OrElse nf.Equals("General", StringComparison.OrdinalIgnoreCase) Then
                    Return d.ToString("G10", CultureInfo.CurrentCulture)
                End If
                Try
                    ' The number format goes through Visual Basic's Format, not Excel's own
                    ' formatter, so the text can differ from what Excel shows; if Format throws,
                    ' the plain number is given.
                    Return Microsoft.VisualBasic.Strings.Format(d, nf)
                Catch
                    Return d.ToString(CultureInfo.CurrentCulture)
                End Try
            ElseIf TypeOf v Is Boolean Then
                Return If(CBool(v), "TRUE", "FALSE")
            ElseIf TypeOf v Is Date Then
                Return CDate(v).ToString(If(String.IsNullOrEmpty(nf) OrElse nf = "General", "d", nf), CultureInfo.CurrentCulture)
            End If
            Return v.ToString()
        End Function
#End Region

#Region "Formats"
        Friend Function FmtOf(r As Integer, c As Integer, key As String) As Object
            Dim x As XCell = Sheet.GetCell(r, c)
            Dim v As Object = Nothing
            If x IsNot Nothing AndAlso x.Fmt IsNot Nothing AndAlso x.Fmt.TryGetValue(key, v) Then Return v
            Dim d As Dictionary(Of String, Object) = Nothing
            If Sheet.RowFmt.TryGetValue(r, d) AndAlso d.TryGetValue(key, v) Then Return v
            If Sheet.ColFmt.TryGetValue(c, d) AndAlso d.TryGetValue(key, v) Then Return v
            Return Nothing
        End Function

        Friend Function GetFmt(key As String) As Object Implements IFmtTarget.GetFmt
            ' Every format read comes from the top-left cell (then its row, then its column),
            ' where Excel gives Null when the cells of the range differ.
            Return FmtOf(R1, C1, key)
        End Function

        Friend Sub SetFmt(key As String, value As Object) Implements IFmtTarget.SetFmt
            If R1 = 1 AndAlso R2 = _Worksheet.MaxRows Then
                For c As Integer = C1 To C2
                    Dim d As Dictionary(Of String, Object) = Nothing
                    If Not Sheet.ColFmt.TryGetValue(c, d) Then d = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) : Sheet.ColFmt(c) = d
                    d(key) = value
                Next
                For Each x As XCell In ExistingCells()
                    If x.Fmt IsNot Nothing Then x.Fmt.Remove(key)
                Next
            ElseIf C1 = 1 AndAlso C2 = _Worksheet.MaxCols Then
                For r As Integer = R1 To R2
                    Dim d As Dictionary(Of String, Object) = Nothing
                    If Not Sheet.RowFmt.TryGetValue(r, d) Then d = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) : Sheet.RowFmt(r) = d
                    d(key) = value
                Next
                For Each x As XCell In ExistingCells()
                    If x.Fmt IsNot Nothing Then x.Fmt.Remove(key)
                Next
            Else
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        Dim x As XCell = Sheet.MakeCell(r, c)
                        If x.Fmt Is Nothing Then x.Fmt = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        x.Fmt(key) = value
                    Next
                Next
            End If
            Sheet.Changed()
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me, "Font.")
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me, "Interior.")
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Dim v As Object = GetFmt("NumberFormat")
                Return If(v, "General")
            End Get
            Set(value As Object)
                SetFmt("NumberFormat", value)
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return If(GetFmt("HorizontalAlignment"), CObj(1))   ' Excel's xlGeneral
            End Get
            Set(value As Object)
                SetFmt("HorizontalAlignment", value)
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return If(GetFmt("VerticalAlignment"), CObj(-4107))   ' Excel's xlBottom
            End Get
            Set(value As Object)
                SetFmt("VerticalAlignment", value)
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return If(GetFmt("WrapText"), CObj(False))
            End Get
            Set(value As Object)
                SetFmt("WrapText", value)
            End Set
        End Property

        Public Property MergeCells As Object
            Get
                Return If(GetFmt("MergeCells"), CObj(False))
            End Get
            Set(value As Object)
                ' Setting MergeCells only records the flag on each cell and keeps every value,
                ' where Excel keeps only the top-left value when it merges.
                SetFmt("MergeCells", value)
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return If(GetFmt("ShrinkToFit"), CObj(False))
            End Get
            Set(value As Object)
                SetFmt("ShrinkToFit", value)
            End Set
        End Property

#End Region

#Region "Values"
        ''' <summary>The cell at (RowIndex, ColumnIndex) counted from the range's top-left corner; with one index, the
        ''' n-th cell (row by row), or the n-th row/column of a Rows/Columns range; a text index is an address.</summary>
        Default Public Property _Default(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return Item(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                If XlArgs.IsMissing(RowIndex) AndAlso XlArgs.IsMissing(ColumnIndex) Then
                    SetValues(value)
                Else
                    DirectCast(Item(RowIndex, ColumnIndex), Range).SetValues(value)
                End If
            End Set
        End Property

        Friend ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If XlArgs.IsMissing(RowIndex) AndAlso XlArgs.IsMissing(ColumnIndex) Then Return Me
                If TypeOf RowIndex Is String AndAlso XlArgs.IsMissing(ColumnIndex) Then
                    Dim p As Range = Parse(Sheet, CStr(RowIndex))
                    If Mode = RangeMode.Columns Then Return New Range(Sheet, R1, C1 + p.C1 - 1, R2, C1 + p.C2 - 1, RangeMode.Columns)
                    If Mode = RangeMode.Rows Then Return New Range(Sheet, R1 + p.R1 - 1, C1, R1 + p.R2 - 1, C2, RangeMode.Rows)
                    Return New Range(Sheet, R1 + p.R1 - 1, C1 + p.C1 - 1, R1 + p.R2 - 1, C1 + p.C2 - 1, p.Mode)
                End If
                If XlArgs.IsMissing(ColumnIndex) Then
                    Dim n As Integer = CInt(RowIndex)
                    Select Case Mode
                        Case RangeMode.Rows
                            Return New Range(Sheet, R1 + n - 1, C1, R1 + n - 1, C2, RangeMode.Rows)
                        Case RangeMode.Columns
                            Return New Range(Sheet, R1, C1 + n - 1, R2, C1 + n - 1, RangeMode.Columns)
                        Case Else
                            Dim w As Integer = C2 - C1 + 1
                            Return New Range(Sheet, R1 + (n - 1) \ w, C1 + (n - 1) Mod w, R1 + (n - 1) \ w, C1 + (n - 1) Mod w)
                    End Select
                End If
                Dim ri As Integer = If(XlArgs.IsMissing(RowIndex), 1, CInt(RowIndex))
                Dim ci As Integer
                If TypeOf ColumnIndex Is String Then ci = ColNumber(CStr(ColumnIndex)) Else ci = CInt(ColumnIndex)
                Return New Range(Sheet, R1 + ri - 1, C1 + ci - 1, R1 + ri - 1, C1 + ci - 1)
            End Get
        End Property

        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return GetValues(False)
            End Get
            Set(value As Object)
                SetValues(value)
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Dim v As Object = GetValues(False)
                ' Only a single cell's date becomes a serial number; dates in a multi-cell array
                ' stay Date values, whereas Excel's Value2 gives numbers throughout.
                If TypeOf v Is Date Then Return CDate(v).ToOADate()
                Return v
            End Get
            Set(value As Object)
                SetValues(value)
            End Set
        End Property

        Public ReadOnly Property Text As Object
            Get
                If IsSingle Then Return CellText(R1, C1)
                ' Excel gives the text only when every cell shows the same text.
                Dim t As String = CellText(R1, C1)
                ' Only cells that exist are compared, so a filled top-left cell with an empty cell
                ' elsewhere still gives the top-left text, where Excel gives Null.
                For Each x As XCell In ExistingCells()
                    If CellText(x.Row, x.Col) <> t Then Return DBNull.Value
                Next
                Return t
            End Get
        End Property

        Public Property Formula As Object
            Get
                ' For a range of several cells only the top-left cell is read, where Excel gives
                ' an array of every cell's formula.
                Dim x As XCell = Sheet.GetCell(R1, C1)
                If x Is Nothing Then Return String.Empty
                If x.Formula IsNot Nothing Then Return x.Formula
                If x.Value Is Nothing Then Return String.Empty
                If TypeOf x.Value Is Double Then Return CDbl(x.Value).ToString("R", CultureInfo.InvariantCulture)
                Return x.Value.ToString()
            End Get
            Set(value As Object)
                SetValues(value)
            End Set
        End Property

        Public Function Clear() As Object
            For Each x As XCell In ExistingCells()
                Sheet.CellMap.Remove(_Worksheet.Key(x.Row, x.Col))
            Next
            Sheet.Changed()
            Return True
        End Function

        ''' <summary>Removes the cells and moves the ones below up (or, for whole columns, the ones to the right left).</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            ' Shift is ignored: any range that is not whole columns moves the cells below up,
            ' where Excel moves cells left for xlShiftToLeft. Row heights, column widths, hidden
            ' rows or columns and row or column formats stay where they are, while Excel moves
            ' them with deleted rows or columns.
            Dim byCols As Boolean = (Mode = RangeMode.Columns) OrElse (R1 = 1 AndAlso R2 = _Worksheet.MaxRows)
            Dim moved As New List(Of XCell)
            For Each x As XCell In Sheet.CellMap.Values.ToList()
                Dim inside As Boolean = x.Row >= R1 AndAlso x.Row <= R2 AndAlso x.Col >= C1 AndAlso x.Col <= C2
                If inside Then
                    Sheet.CellMap.Remove(_Worksheet.Key(x.Row, x.Col))
                ElseIf byCols AndAlso x.Col > C2 AndAlso x.Row >= R1 AndAlso x.Row <= R2 Then
                    Sheet.CellMap.Remove(_Worksheet.Key(x.Row, x.Col))
                    moved.Add(Relocate(x, x.Row, x.Col - (C2 - C1 + 1)))
                ElseIf Not byCols AndAlso x.Row > R2 AndAlso x.Col >= C1 AndAlso x.Col <= C2 Then
                    Sheet.CellMap.Remove(_Worksheet.Key(x.Row, x.Col))
                    moved.Add(Relocate(x, x.Row - (R2 - R1 + 1), x.Col))
                End If
            Next
            For Each y As XCell In moved
                Sheet.CellMap(_Worksheet.Key(y.Row, y.Col)) = y
            Next
            Sheet.Changed()
            Return True
        End Function

        Private Shared Function Relocate(x As XCell, r As Integer, c As Integer) As XCell
            Dim y As New XCell(r, c)
            y.Value = x.Value
            y.Formula = x.Formula
            y.Fmt = x.Fmt
            Return y
        End Function

        ''' <summary>Finds a cell whose text matches What ("*" matches any non-empty cell), searching by rows or columns,
        ''' forwards or backwards; Nothing when none matches.</summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing,
                             Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                             Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext,
                             Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing,
                             Optional SearchFormat As Object = Nothing) As Range
            Dim pattern As String = If(What Is Nothing, String.Empty, What.ToString())
            Dim cells As List(Of XCell) = ExistingCells().Where(Function(x) x.Value IsNot Nothing OrElse x.Formula IsNot Nothing).ToList()
            Dim byCols As Boolean = Not XlArgs.IsMissing(SearchOrder) AndAlso CInt(SearchOrder) = 2   ' Excel's xlByColumns
            If byCols Then
                cells.Sort(Function(a, b) If(a.Col <> b.Col, a.Col.CompareTo(b.Col), a.Row.CompareTo(b.Row)))
            Else
                cells.Sort(Function(a, b) If(a.Row <> b.Row, a.Row.CompareTo(b.Row), a.Col.CompareTo(b.Col)))
            End If
            ' After is not used: the search starts at the first cell in order (the last for
            ' xlPrevious), while Excel starts just after After, by default after the top-left
            ' cell, so Excel checks that cell last.
            If SearchDirection = XlSearchDirection.xlPrevious Then cells.Reverse()
            Dim whole As Boolean = Not XlArgs.IsMissing(LookAt) AndAlso CInt(LookAt) = 1
            Dim rx As String = "^" & System.Text.RegularExpressions.Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$"
            If Not whole Then rx = ".*" & rx.Substring(1, rx.Length - 2) & ".*"
            Dim opts As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.Singleline
            If XlArgs.IsMissing(MatchCase) OrElse Not CBool(MatchCase) Then opts = opts Or System.Text.RegularExpressions.RegexOptions.IgnoreCase
            For Each x As XCell In cells
                ' LookIn is ignored: a cell's formula text is searched when it has one, otherwise
                ' its shown text, where Excel with xlValues searches the value even in a formula
                ' cell.
                Dim t As String = If(x.Formula, CellText(x.Row, x.Col))
                If System.Text.RegularExpressions.Regex.IsMatch(t, rx, opts) AndAlso (pattern.Length > 0 OrElse t.Length > 0) Then
                    Return New Range(Sheet, x.Row, x.Col, x.Row, x.Col)
                End If
            Next
            Return Nothing
        End Function
#End Region

#Region "Shape of the range"
        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Select Case Mode
                    Case RangeMode.Rows : Return R2 - R1 + 1
                    Case RangeMode.Columns : Return C2 - C1 + 1
                End Select
                Return CInt(Math.Min(Integer.MaxValue, CLng(R2 - R1 + 1) * (C2 - C1 + 1)))
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, RangeMode.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, RangeMode.Columns)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, C1, _Worksheet.MaxRows, C2, RangeMode.Columns)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, R1, 1, R2, _Worksheet.MaxCols, RangeMode.Rows)
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return Sheet
            End Get
        End Property

        Public Property ColumnWidth As Object
            Get
                ' Only the first column's width is given (RowHeight likewise gives the first row's
                ' height); Excel gives Null when they differ across the range.
                Dim w As Double = _Worksheet.SizeOf(Sheet.ColWidths, C1, 8.43)
                Return w
            End Get
            Set(value As Object)
                For c As Integer = C1 To C2
                    Sheet.ColWidths(c) = CDbl(value)
                Next
                Sheet.Changed()
            End Set
        End Property

        Public Property RowHeight As Object
            Get
                Dim h As Double = _Worksheet.SizeOf(Sheet.RowHeights, R1, 15)
                Return h
            End Get
            Set(value As Object)
                ' At most 100001 rows from R1 get the height, so for whole columns the rows
                ' further down keep theirs, unlike Excel, which sets every row.
                For r As Integer = R1 To Math.Min(R2, R1 + 100000)
                    Sheet.RowHeights(r) = CDbl(value)
                Next
                Sheet.Changed()
            End Set
        End Property

        Public ReadOnly Property Height As Object
            Get
                Dim h As Double = 0
                ' Height likewise adds at most 100001 rows, where Excel sums the whole range.
                For r As Integer = R1 To Math.Min(R2, R1 + 100000)
                    Dim v As Double = _Worksheet.SizeOf(Sheet.RowHeights, r, 15)
                    If Not Sheet.HiddenRows.Contains(r) Then h += v
                Next
                Return h
            End Get
        End Property

        ''' <summary>Hidden rows (a Rows/row range) or hidden columns (a Columns/column range).</summary>
        Public Property Hidden As Object
            Get
                If Mode = RangeMode.Columns Then Return Sheet.HiddenCols.Contains(C1)
                Return Sheet.HiddenRows.Contains(R1)
            End Get
            Set(value As Object)
                ' A plain cell range such as A1 hides or shows its rows here, where Excel raises
                ' an error when Hidden is set on a range that is not whole rows or columns.
                If Mode = RangeMode.Columns Then
                    For c As Integer = C1 To C2
                        If CBool(value) Then Sheet.HiddenCols.Add(c) Else Sheet.HiddenCols.Remove(c)
                    Next
                Else
                    For r As Integer = R1 To Math.Min(R2, R1 + 100000)
                        If CBool(value) Then Sheet.HiddenRows.Add(r) Else Sheet.HiddenRows.Remove(r)
                    Next
                End If
                Sheet.Changed()
            End Set
        End Property

        ''' <summary>Fits column widths to the longest text shown in each column (rows: back to the standard height).</summary>
        Public Function AutoFit() As Object
            If Mode = RangeMode.Rows Then
                ' Rows only go back to the standard height here; Excel fits each row to its
                ' wrapped or larger text.
                For Each r As Integer In Sheet.RowHeights.Keys.ToList()
                    If r >= R1 AndAlso r <= R2 Then Sheet.RowHeights.Remove(r)
                Next
            Else
                Dim widths As New Dictionary(Of Integer, Integer)
                For Each x As XCell In New Range(Sheet, 1, C1, _Worksheet.MaxRows, C2).ExistingCells()
                    If CBool(If(FmtOf(x.Row, x.Col, "MergeCells"), False)) Then Continue For
                    Dim n As Integer = 0
                    For Each line As String In CellText(x.Row, x.Col).Split(ControlChars.Lf)
                        n = Math.Max(n, line.TrimEnd(ControlChars.Cr).Length)
                    Next
                    Dim cur As Integer = 0
                    widths.TryGetValue(x.Col, cur)
                    widths(x.Col) = Math.Max(cur, n)
                Next
                For c As Integer = C1 To Math.Min(C2, C1 + 16384)
                    Dim n As Integer = 0
                    ' A width is the longest shown line's character count plus one, e.g. 12
                    ' characters give 13, where Excel measures the text in the cell's font.
                    If widths.TryGetValue(c, n) AndAlso n > 0 Then Sheet.ColWidths(c) = n + 1.0 Else Sheet.ColWidths.Remove(c)
                Next
            End If
            Sheet.Changed()
            Return True
        End Function
#End Region

        Public Function [Select]() As Object
            ' A range on another sheet activates that sheet here, where Excel raises an error when
            ' Select is called on a range of a sheet that is not active.
            If Sheet.Book.ActiveWs IsNot Sheet Then
                Sheet.Book.ActiveWs = Sheet
                XlState.RaiseSheetActivate(Sheet)
            End If
            Sheet.Book.ActivateBook()
            Sheet.SetSelection(Me, True)
            Return True
        End Function

    End Class

    ''' <summary>Font settings of cells or of a chart element, kept as plain properties.</summary>
    Public Class Font
        Private ReadOnly _t As IFmtTarget
        Private ReadOnly _p As String

        Friend Sub New(t As IFmtTarget, prefix As String)
            _t = t
            _p = prefix
        End Sub

        Private Function G(n As String, d As Object) As Object
            Dim v As Object = _t.GetFmt(_p & n)
            Return If(v, d)
        End Function

        Private Sub S(n As String, v As Object)
            _t.SetFmt(_p & n, v)
        End Sub

        Public Property Name As Object
            Get
                Return G("Name", "Calibri")
            End Get
            Set(value As Object)
                S("Name", value)
            End Set
        End Property

        Public Property Size As Object
            Get
                Return G("Size", 11.0)
            End Get
            Set(value As Object)
                S("Size", value)
            End Set
        End Property

        Public Property Bold As Object
            Get
                Return G("Bold", False)
            End Get
            Set(value As Object)
                S("Bold", value)
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return G("Italic", False)
            End Get
            Set(value As Object)
                S("Italic", value)
            End Set
        End Property

        Public Property Superscript As Object
            Get
                Return G("Superscript", False)
            End Get
            Set(value As Object)
                S("Superscript", value)
            End Set
        End Property

        Public Property Subscript As Object
            Get
                Return G("Subscript", False)
            End Get
            Set(value As Object)
                S("Subscript", value)
            End Set
        End Property

    End Class

    Public Class Interior
        Private ReadOnly _t As IFmtTarget
        Private ReadOnly _p As String

        Friend Sub New(t As IFmtTarget, prefix As String)
            _t = t
            _p = prefix
        End Sub

        Public Property Color As Object
            Get
                Return If(_t.GetFmt(_p & "Color"), CObj(16777215.0))
            End Get
            Set(value As Object)
                _t.SetFmt(_p & "Color", value)
            End Set
        End Property

    End Class

    Public Class Border
        Private ReadOnly _t As IFmtTarget
        Private ReadOnly _p As String

        Friend Sub New(t As IFmtTarget, prefix As String)
            _t = t
            _p = prefix
        End Sub

        Public Property LineStyle As Object
            Get
                Return If(_t.GetFmt(_p & "LineStyle"), CObj(XlLineStyle.xlLineStyleNone))
            End Get
            Set(value As Object)
                _t.SetFmt(_p & "LineStyle", value)
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return If(_t.GetFmt(_p & "Weight"), CObj(XlBorderWeight.xlThin))
            End Get
            Set(value As Object)
                _t.SetFmt(_p & "Weight", value)
            End Set
        End Property

        Public Property Color As Object
            Get
                Return If(_t.GetFmt(_p & "Color"), CObj(0.0))
            End Get
            Set(value As Object)
                _t.SetFmt(_p & "Color", value)
            End Set
        End Property

    End Class

    ''' <summary>The edges of the cells of a range: Borders(xlEdgeBottom).</summary>
    Public Class Borders
        Private ReadOnly _t As IFmtTarget

        Friend Sub New(t As IFmtTarget)
            _t = t
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(_t, "Border" & CInt(Index) & ".")
            End Get
        End Property
    End Class

End Namespace
