' Stand-in for the FarPoint Spread grid's cell types (FarPoint.Win.Spread.CellType): each cell type turns a cell's
' value into the text the grid shows (decimal places, separators, negative format, currency symbol, percent) and parses
' typed text back into a value (a Double for the number types, range-checked against MinimumValue/MaximumValue).

Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    Public Enum LeadingZero
        UseRegional
        No
        Yes
    End Enum

    Public Enum NegativeFormat
        UseRegional
        Parentheses
        NegativeSign
    End Enum

    Public Enum PercentNegativeFormat
        UseRegional
        NegativeSign
        Parentheses
    End Enum

    Public Enum CurrencyNegativeFormat
        UseRegional
        MinusSign
        SymbolLeadingWithinParentheses
    End Enum

    Public Enum CurrencyPositiveFormat
        UseRegional
        SymbolLeading
        CurrencySymbolFront
    End Enum

    ''' <summary>A cell type (see BaseCellType for what each does).</summary>
    Public Interface ICellType
    End Interface

    ''' <summary>What every cell type does: format a value for display, parse typed text into a value.</summary>
    Public MustInherit Class BaseCellType
        Implements ICellType

        Friend Overridable Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Double OrElse TypeOf value Is Single Then Return CDbl(value).ToString("G15", CultureInfo.CurrentCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        Friend Overridable Function Parse(text As String, ByRef value As Object) As Boolean
            If String.IsNullOrEmpty(text) Then value = Nothing : Return True
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then value = d Else value = text
            Return True
        End Function
    End Class

    ''' <summary>Cell types with a text editor.</summary>
    Public MustInherit Class EditBaseCellType
        Inherits BaseCellType
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
        Public Property EnableSubEditor As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property [Static] As Boolean
    End Class

    Public Class GeneralCellType
        Inherits EditBaseCellType
    End Class

    Public Class TextCellType
        Inherits EditBaseCellType
        Public Property NullDisplay As String = ""

        Friend Overrides Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return NullDisplay
            Return MyBase.Format(value)
        End Function

        Friend Overrides Function Parse(text As String, ByRef value As Object) As Boolean
            value = text
            Return True
        End Function
    End Class

    ''' <summary>Number formatting shared by the number, currency and percent types.</summary>
    Public MustInherit Class NumberBaseCellType
        Inherits EditBaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property ShowSeparator As Boolean
        Public Property Separator As String = ","
        Public Property DecimalSeparator As String = "."
        Public Property FixedPoint As Boolean = True
        Public Property LeadingZero As LeadingZero = LeadingZero.UseRegional

        Friend Overridable ReadOnly Property Scale As Double
            Get
                Return 1
            End Get
        End Property

        Friend MustOverride Function Decorate(digits As String, negative As Boolean) As String
        Friend MustOverride Function InRange(d As Double) As Boolean

        Friend Shared Function bToDouble(value As Object, ByRef d As Double) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is Boolean Then Return False
            If TypeOf value Is String Then Return Double.TryParse(CStr(value), NumberStyles.Any, CultureInfo.CurrentCulture, d)
            Try
                d = Convert.ToDouble(value, CultureInfo.InvariantCulture)
                Return True
            Catch
                Return False
            End Try
        End Function

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If Not bToDouble(value, d) Then Return MyBase.Format(value)
            If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return d.ToString(CultureInfo.InvariantCulture)
            d *= Scale
            Dim dp As Integer = Math.Max(0, Math.Min(15, DecimalPlaces))
            Dim s As String = Math.Abs(Math.Round(d, dp, MidpointRounding.AwayFromZero)).ToString(If(ShowSeparator, "#,0", "0") & If(dp > 0, "." & New String(If(FixedPoint, "0"c, "#"c), dp), ""), CultureInfo.InvariantCulture)
            If LeadingZero = LeadingZero.No AndAlso s.StartsWith("0.") Then s = s.Substring(1)
            s = s.Replace(",", ChrW(1)).Replace(".", DecimalSeparator).Replace(ChrW(1), Separator)
            Dim negative As Boolean = Math.Round(d, dp, MidpointRounding.AwayFromZero) < 0
            Return Decorate(s, negative)
        End Function

        Friend Overrides Function Parse(text As String, ByRef value As Object) As Boolean
            If String.IsNullOrEmpty(text) OrElse text.Trim.Length = 0 Then value = Nothing : Return True
            Dim t As String = text.Trim.Replace("$", "").Replace("%", "").Replace(" ", "")
            If Not String.IsNullOrEmpty(Separator) Then t = t.Replace(Separator, "")
            If DecimalSeparator <> "." AndAlso Not String.IsNullOrEmpty(DecimalSeparator) Then t = t.Replace(DecimalSeparator, ".")
            Dim negative As Boolean = t.StartsWith("(") AndAlso t.EndsWith(")")
            If negative Then t = t.Substring(1, t.Length - 2)
            Dim d As Double
            If Not Double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return False
            If negative Then d = -d
            d /= Scale
            If Not InRange(d) Then Return False
            value = d
            Return True
        End Function
    End Class

    Public Class NumberCellType
        Inherits NumberBaseCellType
        Public Property MaximumValue As Double = 99999999999999.0
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property NegativeFormat As NegativeFormat = NegativeFormat.UseRegional

        ''' <summary>
        ''' In this stub NegativeFormat.UseRegional gets the same leading minus sign as NegativeSign
        ''' whatever the culture, unlike Spread, which takes the negative pattern for UseRegional
        ''' from the regional settings.
        ''' </summary>
        Friend Overrides Function Decorate(digits As String, negative As Boolean) As String
            If Not negative Then Return digits
            If NegativeFormat = NegativeFormat.Parentheses Then Return "(" & digits & ")"
            Return "-" & digits
        End Function

        Friend Overrides Function InRange(d As Double) As Boolean
            Return d >= MinimumValue AndAlso d <= MaximumValue
        End Function
    End Class

    Public Class PercentCellType
        Inherits NumberBaseCellType
        Public Property MaximumValue As Double = 99999999999999.0
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property NegativeFormat As PercentNegativeFormat = PercentNegativeFormat.UseRegional

        Friend Overrides ReadOnly Property Scale As Double
            Get
                Return 100
            End Get
        End Property

        Friend Overrides Function Decorate(digits As String, negative As Boolean) As String
            If Not negative Then Return digits & "%"
            If NegativeFormat = PercentNegativeFormat.Parentheses Then Return "(" & digits & "%)"
            Return "-" & digits & "%"
        End Function

        Friend Overrides Function InRange(d As Double) As Boolean
            Return d >= MinimumValue AndAlso d <= MaximumValue
        End Function
    End Class

    Public Class CurrencyCellType
        Inherits NumberBaseCellType
        Public Property MaximumValue As Decimal = 99999999999999D
        Public Property MinimumValue As Decimal = -99999999999999D
        Public Property NegativeFormat As CurrencyNegativeFormat = CurrencyNegativeFormat.UseRegional
        Public Property PositiveFormat As CurrencyPositiveFormat = CurrencyPositiveFormat.UseRegional
        Public Property ShowCurrencySymbol As Boolean = True

        ''' <summary>
        ''' The symbol here is a fixed "$" (or none) and PositiveFormat is never read, unlike
        ''' Spread, whose UseRegional formats follow the regional currency settings.
        ''' </summary>
        Friend Overrides Function Decorate(digits As String, negative As Boolean) As String
            Dim sym As String = If(ShowCurrencySymbol, "$", "")
            If Not negative Then Return sym & digits
            If NegativeFormat = CurrencyNegativeFormat.SymbolLeadingWithinParentheses Then Return "(" & sym & digits & ")"
            Return "-" & sym & digits
        End Function

        Friend Overrides Function InRange(d As Double) As Boolean
            Return d >= CDbl(MinimumValue) AndAlso d <= CDbl(MaximumValue)
        End Function
    End Class

    ''' <summary>The look of a row header (kept, not drawn).</summary>
    Public Class EnhancedRowHeaderRenderer
        Public Property Name As String
        Public Property TextRotationAngle As Single
        Public Property BackColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property RightToLeft As RightToLeft
    End Class

End Namespace
