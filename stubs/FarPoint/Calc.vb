' Stand-in for the FarPoint Spread grid's formula engine (FarPoint.CalcEngine): the base class of the programs' custom
' spreadsheet functions (FunctionInfo), value conversions for them (CalcConvert), and a small evaluator for the R1C1
' formulas the programs write: numbers, strings, TRUE/FALSE, + - * / ^ & = <> < > <= >=, unary minus, parentheses,
' relative and absolute R1C1 references (RC[-2], R[-5]C, R1C1, r2c[-1]), IF, AND, OR, NOT and the registered custom
' functions. Errors show as #VALUE!, #DIV/0!, #NAME?, #REF!.

Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports FarPoint.Win.Spread

Namespace FarPoint.CalcEngine

    ''' <summary>A spreadsheet function: its name, how many arguments it takes, and what it returns for them.</summary>
    Public MustInherit Class FunctionInfo
        ''' <summary>
        ''' CalculateAll first clears every result that came from a column formula. It then
        ''' evaluates each stored cell formula, and after that each column formula down every row.
        ''' CellValue memoises through mState: 2 returns the stored value, and 1 (still being worked
        ''' out) returns #REF!, so a circular reference ends as #REF! rather than recursing forever.
        ''' Evaluate saves and restores the parser fields, because a reference met mid-parse
        ''' re-enters CellValue and Evaluate for another cell. The parser is recursive descent, with
        ''' precedence running comparison, then &amp;, then + -, then * /, then unary sign, then ^,
        ''' then primaries. A CalcError operand passes through each operator unchanged.
        ''' </summary>
        Public MustOverride ReadOnly Property Name As String
        Public Overridable ReadOnly Property MinArgs As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overridable ReadOnly Property MaxArgs As Integer
            Get
                Return 255
            End Get
        End Property
        Public MustOverride Function Evaluate(args As Object()) As Object
    End Class

    ''' <summary>Conversions of formula values (numbers, text, TRUE/FALSE, empty).</summary>
    Public NotInheritable Class CalcConvert
        Private Sub New()
        End Sub

        Public Shared Function IsNumber(value As Object) As Boolean
            Return TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Integer OrElse
                TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Decimal OrElse TypeOf value Is Byte
        End Function

        Public Shared Function ToDouble(value As Object) As Double
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return 0
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is String Then
                Dim d As Double
                If Double.TryParse(CStr(value), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
                Return 0
            End If
            If IsNumber(value) Then Return Convert.ToDouble(value, CultureInfo.InvariantCulture)
            Return 0
        End Function

        Public Shared Shadows Function ToString(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return String.Empty
            If TypeOf value Is Boolean Then Return If(CBool(value), "TRUE", "FALSE")
            If TypeOf value Is Double OrElse TypeOf value Is Single Then Return CDbl(value).ToString("G15", CultureInfo.CurrentCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
    End Class

    ''' <summary>An error result of a formula.</summary>
    Public NotInheritable Class CalcError
        Friend ReadOnly Text As String
        Friend Sub New(text As String)
            Me.Text = text
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
        ''' <summary>
        ''' Only these four errors exist here, and an overflowing or NaN ^ result becomes #VALUE!.
        ''' The library's CalcError also has #N/A, #NUM! and #NULL!.
        ''' </summary>
        Friend Shared ReadOnly Value As New CalcError("#VALUE!")
        Friend Shared ReadOnly DivZero As New CalcError("#DIV/0!")
        Friend Shared ReadOnly Name As New CalcError("#NAME?")
        Friend Shared ReadOnly Ref As New CalcError("#REF!")
    End Class

    ''' <summary>Works out every formula of a sheet (cell formulas and column formulas).</summary>
    Friend Class CalcEvaluator
        Private ReadOnly mSheet As SheetView
        Private ReadOnly mState As New Dictionary(Of Long, Integer)   ' 1 = working, 2 = done
        Private mText As String
        Private mPos As Integer
        Private mRow, mCol As Integer

        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub

        Private Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) * 100000L + c
        End Function

        Friend Sub CalculateAll()
            Dim data As Area = mSheet.mData
            ' formula cells get recomputed: forget their old results
            Dim colFormulas As New List(Of Integer)
            For c As Integer = 0 To mSheet.ColumnCount - 1
                If mSheet.ColumnFormula(c) IsNot Nothing Then colFormulas.Add(c)
            Next
            For r As Integer = 0 To Math.Min(data.StoredRowCount, mSheet.RowCount) - 1
                Dim cells As Dictionary(Of Integer, CellData) = data.RowCells(r)
                If cells IsNot Nothing Then
                    For Each kv In cells
                        If kv.Value.Computed Then kv.Value.Value = Nothing : kv.Value.Computed = False
                    Next
                End If
            Next
            For r As Integer = 0 To Math.Min(data.StoredRowCount, mSheet.RowCount) - 1
                Dim cells As Dictionary(Of Integer, CellData) = data.RowCells(r)
                If cells IsNot Nothing Then
                    For Each c In New List(Of Integer)(cells.Keys)
                        If cells(c).Formula IsNot Nothing Then CellValue(r, c)
                    Next
                End If
            Next
            For Each c In colFormulas
                For r As Integer = 0 To mSheet.RowCount - 1
                    CellValue(r, c)
                Next
            Next
        End Sub

        ''' <summary>The value of a cell, working out its formula first when it has one.</summary>
        Private Function CellValue(r As Integer, c As Integer) As Object
            If r < 0 OrElse c < 0 OrElse r >= mSheet.RowCount OrElse c >= mSheet.ColumnCount Then Return CalcError.Ref
            Dim d As CellData = mSheet.mData.Peek(r, c)
            Dim formula As String = Nothing
            If d IsNot Nothing AndAlso d.Formula IsNot Nothing Then
                formula = d.Formula
            ElseIf d Is Nothing OrElse d.Value Is Nothing OrElse d.Computed Then
                formula = mSheet.ColumnFormula(c)
            End If
            If formula Is Nothing Then Return If(d Is Nothing, Nothing, d.Value)
            Dim k As Long = Key(r, c)
            Dim st As Integer
            mState.TryGetValue(k, st)
            If st = 2 Then Return d.Value
            If st = 1 Then Return CalcError.Ref
            mState(k) = 1
            Dim result As Object = Evaluate(formula, r, c)
            If d Is Nothing Then d = mSheet.mData.GetOrAdd(r, c)
            d.Value = result
            d.Computed = d.Formula Is Nothing
            mState(k) = 2
            Return result
        End Function

        Private Function Evaluate(formula As String, r As Integer, c As Integer) As Object
            Dim saveText As String = mText, savePos As Integer = mPos, saveRow As Integer = mRow, saveCol As Integer = mCol
            Try
                mText = formula : mPos = 0 : mRow = r : mCol = c
                Dim v As Object = ParseComparison()
                SkipSpace()
                If mPos < mText.Length Then Return CalcError.Value
                Return Normalize(v)
            Catch ex As DivideByZeroException
                Return CalcError.DivZero
            Catch ex As Exception
                Return CalcError.Value
            Finally
                mText = saveText : mPos = savePos : mRow = saveRow : mCol = saveCol
            End Try
        End Function

        Private Shared Function Normalize(v As Object) As Object
            If CalcConvert.IsNumber(v) AndAlso Not TypeOf v Is Double Then Return CalcConvert.ToDouble(v)
            If TypeOf v Is Double AndAlso (Double.IsNaN(CDbl(v)) OrElse Double.IsInfinity(CDbl(v))) Then Return CalcError.Value
            Return v
        End Function

        ' ---------------- parser (evaluates as it reads) ----------------
        Private Sub SkipSpace()
            While mPos < mText.Length AndAlso Char.IsWhiteSpace(mText(mPos))
                mPos += 1
            End While
        End Sub

        Private Function Peek(s As String) As Boolean
            SkipSpace()
            Return String.Compare(mText, mPos, s, 0, s.Length, StringComparison.Ordinal) = 0
        End Function

        Private Function Accept(s As String) As Boolean
            If Peek(s) Then mPos += s.Length : Return True
            Return False
        End Function

        Private Function ParseComparison() As Object
            Dim a As Object = ParseConcat()
            Do
                Dim op As String = Nothing
                For Each o In {"<=", ">=", "<>", "=", "<", ">"}
                    If Accept(o) Then op = o : Exit For
                Next
                If op Is Nothing Then Return a
                Dim b As Object = ParseConcat()
                If TypeOf a Is CalcError Then Continue Do
                If TypeOf b Is CalcError Then a = b : Continue Do
                Dim k As Integer = CompareValues(a, b)
                Select Case op
                    Case "=" : a = (k = 0)
                    Case "<>" : a = (k <> 0)
                    Case "<" : a = (k < 0)
                    Case ">" : a = (k > 0)
                    Case "<=" : a = (k <= 0)
                    Case ">=" : a = (k >= 0)
                End Select
            Loop
        End Function

        ''' <summary>Numbers (and empty cells, as 0) before texts; texts compare without case.</summary>
        Friend Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim aNum As Boolean = a Is Nothing OrElse CalcConvert.IsNumber(a) OrElse TypeOf a Is Boolean
            Dim bNum As Boolean = b Is Nothing OrElse CalcConvert.IsNumber(b) OrElse TypeOf b Is Boolean
            If a Is Nothing AndAlso TypeOf b Is String Then a = "" : aNum = False
            If b Is Nothing AndAlso TypeOf a Is String Then b = "" : bNum = False
            If aNum AndAlso bNum Then Return CalcConvert.ToDouble(a).CompareTo(CalcConvert.ToDouble(b))
            If aNum Then Return -1
            If bNum Then Return 1
            Return String.Compare(CalcConvert.ToString(a), CalcConvert.ToString(b), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function ParseConcat() As Object
            Dim a As Object = ParseAdd()
            While Accept("&")
                Dim b As Object = ParseAdd()
                If TypeOf a Is CalcError Then Continue While
                If TypeOf b Is CalcError Then a = b : Continue While
                a = CalcConvert.ToString(a) & CalcConvert.ToString(b)
            End While
            Return a
        End Function

        Private Function ParseAdd() As Object
            Dim a As Object = ParseMul()
            Do
                Dim op As String = Nothing
                If Accept("+") Then
                    op = "+"
                ElseIf Accept("-") Then
                    op = "-"
                Else
                    Return a
                End If
                Dim b As Object = ParseMul()
                a = Arith(op, a, b)
            Loop
        End Function

        Private Function ParseMul() As Object
            Dim a As Object = ParseUnary()
            Do
                Dim op As String = Nothing
                If Accept("*") Then
                    op = "*"
                ElseIf Accept("/") Then
                    op = "/"
                Else
                    Return a
                End If
                Dim b As Object = ParseUnary()
                a = Arith(op, a, b)
            Loop
        End Function

        Private Function ParseUnary() As Object
            If Accept("-") Then Return Arith("-", 0.0, ParseUnary())
            If Accept("+") Then Return ParseUnary()
            Return ParsePower()
        End Function

        Private Function ParsePower() As Object
            Dim a As Object = ParsePrimary()
            While Accept("^")
                Dim b As Object = ParseUnaryPrimary()
                a = Arith("^", a, b)
            End While
            Return a
        End Function

        Private Function ParseUnaryPrimary() As Object
            If Accept("-") Then Return Arith("-", 0.0, ParseUnaryPrimary())
            Return ParsePrimary()
        End Function

        Private Shared Function Arith(op As String, a As Object, b As Object) As Object
            If TypeOf a Is CalcError Then Return a
            If TypeOf b Is CalcError Then Return b
            Dim x, y As Double
            If Not bNumeric(a, x) OrElse Not bNumeric(b, y) Then Return CalcError.Value
            Select Case op
                Case "+" : Return x + y
                Case "-" : Return x - y
                Case "*" : Return x * y
                Case "/"
                    If y = 0 Then Return CalcError.DivZero
                    Return x / y
                Case Else
                    Dim p As Double = Math.Pow(x, y)
                    If Double.IsNaN(p) OrElse Double.IsInfinity(p) Then Return CalcError.Value
                    Return p
            End Select
        End Function

        Private Shared Function bNumeric(v As Object, ByRef d As Double) As Boolean
            If v Is Nothing Then d = 0 : Return True
            If TypeOf v Is Boolean Then d = If(CBool(v), 1, 0) : Return True
            If CalcConvert.IsNumber(v) Then d = CalcConvert.ToDouble(v) : Return True
            If TypeOf v Is String Then
                If CStr(v).Length = 0 Then d = 0 : Return True
                Return Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, d)
            End If
            Return False
        End Function

        ''' <summary>
        ''' Only single-cell R1C1 references are read. An A1 reference such as B3 matches
        ''' NamePattern instead and gives #NAME?. A range such as R1C1:R2C2 leaves ":" unparsed, so
        ''' the whole formula gives #VALUE!. The library's engine accepts both A1 and R1C1 styles
        ''' and cell ranges.
        ''' </summary>
        Private Shared ReadOnly RefPattern As New Regex("\G[Rr](\[[+-]?\d+\]|\d+)?[Cc](\[[+-]?\d+\]|\d+)?(?![A-Za-z0-9_(\[])", RegexOptions.Compiled)
        Private Shared ReadOnly NumPattern As New Regex("\G\d*\.?\d+([eE][+-]?\d+)?|\G\d+\.", RegexOptions.Compiled)
        Private Shared ReadOnly NamePattern As New Regex("\G[A-Za-z_][A-Za-z0-9_.]*", RegexOptions.Compiled)

        Private Function ParsePrimary() As Object
            SkipSpace()
            If mPos >= mText.Length Then Throw New FormatException()
            Dim ch As Char = mText(mPos)
            If ch = "("c Then
                mPos += 1
                Dim v As Object = ParseComparison()
                If Not Accept(")") Then Throw New FormatException()
                Return v
            End If
            If ch = """"c Then
                Dim sb As New Text.StringBuilder
                mPos += 1
                Do
                    If mPos >= mText.Length Then Throw New FormatException()
                    If mText(mPos) = """"c Then
                        If mPos + 1 < mText.Length AndAlso mText(mPos + 1) = """"c Then
                            sb.Append(""""c) : mPos += 2
                        Else
                            mPos += 1 : Exit Do
                        End If
                    Else
                        sb.Append(mText(mPos)) : mPos += 1
                    End If
                Loop
                Return sb.ToString()
            End If
            Dim m As Match = NumPattern.Match(mText, mPos)
            If m.Success AndAlso (Char.IsDigit(ch) OrElse ch = "."c) Then
                mPos += m.Length
                Return Double.Parse(m.Value, CultureInfo.InvariantCulture)
            End If
            m = RefPattern.Match(mText, mPos)
            If m.Success Then
                mPos += m.Length
                Dim r As Integer = RefIndex(m.Groups(1).Value, mRow)
                Dim c As Integer = RefIndex(m.Groups(2).Value, mCol)
                Return CellValue(r, c)
            End If
            m = NamePattern.Match(mText, mPos)
            If m.Success Then
                mPos += m.Length
                Dim name As String = m.Value
                If Accept("(") Then Return CallFunction(name)
                If name.Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
                If name.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
                Return CalcError.Name
            End If
            Throw New FormatException()
        End Function

        ''' <summary>"" is the formula cell's own row/column, "[n]" is n from it, "n" is the n-th (1-based).</summary>
        Private Shared Function RefIndex(part As String, own As Integer) As Integer
            If part.Length = 0 Then Return own
            If part.StartsWith("[") Then Return own + Integer.Parse(part.Substring(1, part.Length - 2), CultureInfo.InvariantCulture)
            Return Integer.Parse(part, CultureInfo.InvariantCulture) - 1
        End Function

        Private Function CallFunction(name As String) As Object
            Dim args As New List(Of Object)
            If Not Accept(")") Then
                Do
                    If Peek(",") OrElse Peek(")") Then
                        args.Add(Nothing)
                    Else
                        args.Add(ParseComparison())
                    End If
                    If Accept(")") Then Exit Do
                    If Not Accept(",") Then Throw New FormatException()
                Loop
            End If
            ' IF, AND, OR and NOT are the only built-in functions here. Any other name, SUM for
            ' example, must be registered with the sheet through FindFunction, or it gives #NAME?,
            ' whereas the library's engine ships with a full set of built-in functions. Every
            ' argument is evaluated before the call, so IF does not skip its unused branch: an
            ' error in that branch is simply not returned.
            Select Case name.ToUpperInvariant()
                Case "IF"
                    If args.Count < 2 OrElse args.Count > 3 Then Return CalcError.Value
                    If TypeOf args(0) Is CalcError Then Return args(0)
                    If bTrue(args(0)) Then Return args(1)
                    Return If(args.Count = 3, args(2), CType(False, Object))
                Case "AND", "OR"
                    If args.Count = 0 Then Return CalcError.Value
                    Dim all As Boolean = True, any As Boolean = False
                    For Each a In args
                        If TypeOf a Is CalcError Then Return a
                        Dim t As Boolean = bTrue(a)
                        all = all AndAlso t : any = any OrElse t
                    Next
                    Return If(name.ToUpperInvariant() = "AND", all, any)
                Case "NOT"
                    If args.Count <> 1 Then Return CalcError.Value
                    If TypeOf args(0) Is CalcError Then Return args(0)
                    Return Not bTrue(args(0))
            End Select
            Dim f As FunctionInfo = mSheet.FindFunction(name)
            If f Is Nothing Then Return CalcError.Name
            If args.Count < f.MinArgs OrElse args.Count > f.MaxArgs Then Return CalcError.Value
            For Each a In args
                If TypeOf a Is CalcError Then Return a
            Next
            Return f.Evaluate(args.ToArray())
        End Function

        Private Shared Function bTrue(v As Object) As Boolean
            If v Is Nothing Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            If TypeOf v Is String Then
                If CStr(v).Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
                If CStr(v).Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
            End If
            Dim d As Double
            If bNumeric(v, d) Then Return d <> 0
            Return False
        End Function
    End Class

End Namespace
