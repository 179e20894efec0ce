' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project from
' the programs' own calls; it is not Excel. A chart keeps its type, series (values, x values, names, markers,
' lines), axes (scales read back as written; automatic scales worked out from the data), titles, legend,
' gridlines and shapes (text boxes) as plain properties. Its picture (ChartArea.Copy, CopyPicture, Export) is a
' plain bitmap of the chart's size: white, the two axes, each visible series' points drawn as dots on the axes'
' scales, and the text of its text boxes at their places. Nothing else is drawn.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Class ChartObjects
        Private ReadOnly _ws As Worksheet

        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _ws.ChartObjs.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As ChartObject
            Get
                If TypeOf Index Is String Then
                    For Each co As ChartObject In _ws.ChartObjs
                        If String.Equals(co.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return co
                    Next
                    Throw New COMException("Unable to get the ChartObjects property of the Worksheet class", &H800A03EC)
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > _ws.ChartObjs.Count Then Throw New COMException("Unable to get the ChartObjects property of the Worksheet class", &H800A03EC)
                Return _ws.ChartObjs(i - 1)
        End Get
        End Property

        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim co As New ChartObject(_ws)
            co.Left = Left : co.Top = Top : co.Width = Width : co.Height = Height
            co.Name = "Chart " & (_ws.ChartObjs.Count + 1)
            _ws.ChartObjs.Add(co)
            _ws.Changed()
            Return co
        End Function

    End Class

    Public Class ChartObject
        Friend Ws As Worksheet
        Private _chart As Chart

        Friend Sub New(ws As Worksheet)
            Me.Ws = ws
            _chart = New Chart(Me)
        End Sub

        Friend Function CloneTo(ws As Worksheet) As ChartObject
            Dim co As New ChartObject(ws)
            co.Left = Left : co.Top = Top : co.Width = Width : co.Height = Height
            co.Name = Name : co.Placement = Placement
            co._chart = _chart.CloneFor(co, Ws, ws)
            Return co
        End Function

        Public ReadOnly Property Chart As Chart
            Get
                Return _chart
            End Get
        End Property

        ''' <summary>
        ''' Name, Left and Top are Friend fields here, so programs cannot read or set them, while
        ''' Excel's ChartObject exposes them as public properties.
        ''' </summary>
        Friend Name As String
        Friend Left As Double
        Friend Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Placement As Object = 1   ' Excel's xlMoveAndSize

    End Class

    ''' <summary>The members the programs reach on a chart (the real library declares them on _Chart).</summary>
    Public MustInherit Class _Chart
        Friend Owner As ChartObject
        Friend ReadOnly SeriesList As New List(Of Series)
        Friend ReadOnly XAxis As Axis
        Friend ReadOnly YAxis As Axis
        Friend Elements As New FmtBag
        Private ReadOnly _title As ChartTitle
        Private ReadOnly _legend As Legend
        Private ReadOnly _area As ChartArea
        Private ReadOnly _plot As PlotArea
        Friend ReadOnly ShapeList As New List(Of Shape)

        Friend Sub New(owner As ChartObject)
            Me.Owner = owner
            XAxis = New Axis(Me_, XlAxisType.xlCategory)
            YAxis = New Axis(Me_, XlAxisType.xlValue)
            _title = New ChartTitle()
            _legend = New Legend(Me_)
            _area = New ChartArea(Me_)
            _plot = New PlotArea(Me_)
        End Sub

        Friend ReadOnly Property Me_ As Chart
            Get
                Return DirectCast(Me, Chart)
            End Get
        End Property

        ''' <summary>A copy of the chart for a copied sheet: series that read the old sheet read the new one.</summary>
        Friend Function CloneFor(co As ChartObject, fromWs As Worksheet, toWs As Worksheet) As Chart
            Dim c As New Chart(co)
            c.ChartType = ChartType : c.HasTitle = HasTitle : c.HasLegend = HasLegend
            c.ChartTitle.Text = ChartTitle.Text
            c.Elements = Elements.Clone()
            XAxis.CopyTo(c.XAxis) : YAxis.CopyTo(c.YAxis)
            _plot.CopyTo(c.PlotArea)
            For Each s As Series In SeriesList
                c.SeriesList.Add(s.CloneFor(c, fromWs, toWs))
            Next
            For Each sh As Shape In ShapeList
                c.ShapeList.Add(sh.Clone())
            Next
            Return c
        End Function

        Public Property ChartType As XlChartType = CType(51, XlChartType)   ' Excel's xlColumnClustered
        Public Property HasTitle As Boolean
        Public Property HasLegend As Boolean = True

        Public ReadOnly Property ChartTitle As ChartTitle
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Legend As Legend
            Get
                Return _legend
            End Get
        End Property

        Public ReadOnly Property ChartArea As ChartArea
            Get
                Return _area
            End Get
        End Property

        Public ReadOnly Property PlotArea As PlotArea
            Get
                Return _plot
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me_)
            End Get
        End Property

        ''' <summary>Axes(xlCategory) is the x axis, Axes(xlValue) the y axis (primary group only).</summary>
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary) As Object
            If XlArgs.IsMissing(Type) Then Return New Axis() {XAxis, YAxis}
            ' AxisGroup is ignored, so xlSecondary still gives the primary axes, where Excel gives
            ' the secondary group's. With Type missing, a plain two-element array comes back
            ' instead of Excel's Axes collection.
            Select Case CInt(Type)
                Case XlAxisType.xlCategory : Return XAxis
                Case XlAxisType.xlValue : Return YAxis
            End Select
            Throw New COMException("Unable to get the Axes property of the Chart class", &H800A03EC)
        End Function

        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            Dim sc As New SeriesCollection(Me_, False)
            If XlArgs.IsMissing(Index) Then Return sc
            Return sc.Item(Index)
        End Function

        Public Function FullSeriesCollection(Optional Index As Object = Nothing) As Object
            Dim sc As New SeriesCollection(Me_, True)
            If XlArgs.IsMissing(Index) Then Return sc
            Return sc.Item(Index)
        End Function

        Public Sub Refresh()
        End Sub

        ''' <summary>Writes the chart's picture to a file (PNG unless the name or FilterName says GIF, JPG or BMP).</summary>
        Public Function Export(Filename As String, Optional FilterName As Object = Nothing, Optional Interactive As Object = Nothing) As Boolean
            Dim kind As String = If(XlArgs.IsMissing(FilterName), IO.Path.GetExtension(Filename).TrimStart("."c), CStr(FilterName)).ToUpperInvariant()
            Dim fmt As Imaging.ImageFormat = Imaging.ImageFormat.Png
            Select Case kind
                Case "GIF" : fmt = Imaging.ImageFormat.Gif
                Case "JPG", "JPEG" : fmt = Imaging.ImageFormat.Jpeg
                Case "BMP" : fmt = Imaging.ImageFormat.Bmp
            End Select
            Using bmp As Bitmap = ChartPicture.Draw(Me_)
                bmp.Save(ExcelFile.FullPath(Filename), fmt)
            End Using
            Return True
        End Function

        Public Function CopyPicture(Optional Appearance As Object = Nothing, Optional Format As Object = Nothing, Optional Size As Object = Nothing) As Object
            ' Appearance, Format and Size are ignored and a bitmap always goes to the clipboard,
            ' where Excel's default xlPicture format copies a metafile.
            ChartPicture.ToClipboard(Me_)
            Return True
        End Function

        Friend Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.Ws IsNot Nothing Then Owner.Ws.Book.Saved = False
        End Sub
    End Class

    Public Class Chart
        Inherits _Chart

        Friend Sub New(owner As ChartObject)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly _c As Chart
        Private ReadOnly _full As Boolean

        Friend Sub New(c As Chart, full As Boolean)
            _c = c
            _full = full
        End Sub

        Private ReadOnly Property List As List(Of Series)
            Get
                If _full Then Return _c.SeriesList
                Return _c.SeriesList.Where(Function(s) Not s.Filtered).ToList()
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Series
            Get
                Dim l As List(Of Series) = List
                If TypeOf Index Is String Then
                    For Each s As Series In l
                        If s.Name = CStr(Index) Then Return s
                    Next
                    Throw New COMException("Invalid Parameter", &H800A03EC)
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > l.Count Then Throw New COMException("Invalid Parameter", &H800A03EC)
                Return l(i - 1)
        End Get
        End Property

        ''' <summary>Adds one series per column (xlColumns) or per row (xlRows) of Source; returns the last one added.</summary>
        Public Function Add(Source As Object, Optional Rowcol As XlRowCol = XlRowCol.xlColumns, Optional SeriesLabels As Object = Nothing,
                            Optional CategoryLabels As Object = Nothing, Optional Replace As Object = Nothing) As Series
            ' SeriesLabels, CategoryLabels and Replace are ignored. Every row or column becomes
            ' values only, named SeriesN, whereas Excel can take names and categories from the
            ' source's first row or column.
            Dim src As Range = TryCast(Source, Range)
            If src Is Nothing AndAlso TypeOf Source Is String Then src = Range.Parse(_c.Owner.Ws, CStr(Source))
            If src Is Nothing Then Throw New COMException("Invalid Parameter", &H800A03EC)
            Dim last As Series = Nothing
            If Rowcol = XlRowCol.xlRows Then
                For r As Integer = src.R1 To src.R2
                    last = NewSeries()
                    last.Values = New Range(src.Sheet, r, src.C1, r, src.C2)
                Next
            Else
                For c As Integer = src.C1 To src.C2
                    last = NewSeries()
                    last.Values = New Range(src.Sheet, src.R1, c, src.R2, c)
                Next
            End If
            Return last
        End Function

        Friend Function NewSeries() As Series
            Dim s As New Series(_c)
            s.Name = "Series" & (_c.SeriesList.Count + 1)
            _c.SeriesList.Add(s)
            _c.Changed()
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Series
        Private ReadOnly _c As Chart
        Friend ValuesSource As Object
        Friend XValuesSource As Object
        Friend Filtered As Boolean
        Friend ReadOnly Fmt As New FmtBag

        Friend Sub New(c As Chart)
            _c = c
        End Sub

        Friend Function CloneFor(c As Chart, fromWs As Worksheet, toWs As Worksheet) As Series
            Dim s As New Series(c)
            s.Name = Name
            s.ValuesSource = Repoint(ValuesSource, fromWs, toWs)
            s.XValuesSource = Repoint(XValuesSource, fromWs, toWs)
            s.Filtered = Filtered
            s.MarkerStyle = MarkerStyle : s.MarkerSize = MarkerSize
            s._fore = _fore : s.MarkerBackgroundColor = MarkerBackgroundColor
            s.InvertIfNegative = InvertIfNegative
            For Each kv In Fmt.Values : s.Fmt.Values(kv.Key) = kv.Value : Next
            Return s
        End Function

        Private Shared Function Repoint(src As Object, fromWs As Worksheet, toWs As Worksheet) As Object
            Dim r As Range = TryCast(src, Range)
            If r IsNot Nothing AndAlso r.Sheet Is fromWs Then Return New Range(toWs, r.R1, r.C1, r.R2, r.C2)
            Return src
        End Function

        ''' <summary>The numbers of a series source (range or array); text and empty cells count as missing (NaN).</summary>
        Friend Shared Function Numbers(src As Object) As Double()
            If src Is Nothing Then Return New Double() {}
            Dim vals As New List(Of Object)
            If TypeOf src Is Range Then
                Dim r As Range = DirectCast(src, Range)
                For i As Integer = r.R1 To r.R2
                    For j As Integer = r.C1 To r.C2
                        Dim x As XCell = r.Sheet.GetCell(i, j)
                        vals.Add(If(x Is Nothing, Nothing, x.Value))
                    Next
                Next
            ElseIf TypeOf src Is Array Then
                For Each v As Object In DirectCast(src, Array) : vals.Add(v) : Next
            Else
                vals.Add(src)
            End If
            Return vals.Select(Function(v) If(XlArgs.IsNumber(v), Convert.ToDouble(v), Double.NaN)).ToArray()
        End Function

        Private Shared Function AsArray(d() As Double) As Object
            Dim a As Array = Array.CreateInstance(GetType(Object), New Integer() {d.Length}, New Integer() {1})
            For i As Integer = 0 To d.Length - 1
                a.SetValue(If(Double.IsNaN(d(i)), Nothing, CObj(d(i))), i + 1)
            Next
            Return a
        End Function

        Public Property Name As String

        Public Property Values As Object
            Get
                Return AsArray(Numbers(ValuesSource))
            End Get
            Set(value As Object)
                ValuesSource = value
                _c.Changed()
            End Set
        End Property

        Public Property XValues As Object
            Get
                If XValuesSource Is Nothing Then
                    Return AsArray(Enumerable.Range(1, Numbers(ValuesSource).Length).Select(Function(i) CDbl(i)).ToArray())
                End If
                Return AsArray(Numbers(XValuesSource))
            End Get
            Set(value As Object)
                XValuesSource = value
                _c.Changed()
            End Set
        End Property

        Public Property IsFiltered As Boolean
            Get
                Return Filtered
            End Get
            Set(value As Boolean)
                Filtered = value
                _c.Changed()
            End Set
        End Property

        Public Property MarkerStyle As XlMarkerStyle = CType(-4105, XlMarkerStyle)   ' Excel's xlMarkerStyleAutomatic
        Public Property MarkerSize As Integer = 5
        Private _fore As Integer?

        Public Property MarkerForegroundColor As Integer
            Get
                Return If(_fore, 0)
            End Get
            Set(value As Integer)
                _fore = value
            End Set
        End Property

        Public Property MarkerBackgroundColor As Integer

        ''' <summary>The colour the points are drawn in: the marker colour the program set (Excel's BGR number), else a plain one.</summary>
        Friend Function DotColor(k As Integer) As System.Drawing.Color
            If _fore.HasValue Then
                Dim c As Integer = _fore.Value
                Return System.Drawing.Color.FromArgb(c And &HFF, (c >> 8) And &HFF, (c >> 16) And &HFF)
            End If
            Dim palette() As System.Drawing.Color = {System.Drawing.Color.Navy, System.Drawing.Color.DarkRed, System.Drawing.Color.DarkGreen, System.Drawing.Color.DarkOrange, System.Drawing.Color.Purple}
            Return palette(k Mod palette.Length)
        End Function
        Public Property InvertIfNegative As Boolean

        Public ReadOnly Property Border As Border
            Get
                Return New Border(Fmt, "Border.")
            End Get
        End Property

    End Class

    Public Class Axis
        Private ReadOnly _c As Chart
        Friend ReadOnly Kind As XlAxisType
        Private _min, _max, _major, _minor As Double
        Private _minAuto As Boolean = True, _maxAuto As Boolean = True, _majorAuto As Boolean = True, _minorAuto As Boolean = True
        Private ReadOnly _title As New AxisTitle()
        Private ReadOnly _ticks As New TickLabels()
        Private ReadOnly _majorGrid As New Gridlines()
        Private ReadOnly _minorGrid As New Gridlines()
        Friend ReadOnly Fmt As New FmtBag

        Friend Sub New(c As Chart, kind As XlAxisType)
            _c = c
            Me.Kind = kind
            HasMajorGridlines = (kind = XlAxisType.xlValue)
        End Sub

        Friend Sub CopyTo(a As Axis)
            a._min = _min : a._max = _max : a._major = _major : a._minor = _minor
            a._minAuto = _minAuto : a._maxAuto = _maxAuto : a._majorAuto = _majorAuto : a._minorAuto = _minorAuto
            a.ScaleType = ScaleType : a.CrossesAt = CrossesAt : a.HasTitle = HasTitle
            a.HasMajorGridlines = HasMajorGridlines : a.HasMinorGridlines = HasMinorGridlines
            a.MajorTickMark = MajorTickMark : a.MinorTickMark = MinorTickMark
            a.AxisTitle.Caption = AxisTitle.Caption
        End Sub

        Public Property Type As XlAxisType
            Get
                Return Kind
            End Get
            Set(value As XlAxisType)
            End Set
        End Property

        ''' <summary>The data on this axis: the x values (category axis) or values (value axis) of the visible series.</summary>
        Friend Function DataRange(ByRef lo As Double, ByRef hi As Double) As Boolean
            lo = Double.MaxValue : hi = Double.MinValue
            For Each s As Series In _c.SeriesList
                If s.Filtered Then Continue For
                Dim d() As Double
                If Kind = XlAxisType.xlCategory Then
                    d = If(s.XValuesSource Is Nothing, Enumerable.Range(1, Series.Numbers(s.ValuesSource).Length).Select(Function(i) CDbl(i)).ToArray(), Series.Numbers(s.XValuesSource))
                Else
                    d = Series.Numbers(s.ValuesSource)
                End If
                For Each v As Double In d
                    If Double.IsNaN(v) OrElse (ScaleType = XlScaleType.xlScaleLogarithmic AndAlso v <= 0) Then Continue For
                    lo = Math.Min(lo, v) : hi = Math.Max(hi, v)
                Next
            Next
            Return lo <= hi
        End Function

        ''' <summary>Works out the automatic parts of the scale from the data: a round step giving about five to ten
        ''' divisions, the ends on whole steps, zero kept in view when the data lie close enough to it; powers of ten
        ''' on a log scale. Values set by the program stay as set.</summary>
        Friend Sub Scale(ByRef mn As Double, ByRef mx As Double, ByRef major As Double, ByRef minor As Double)
            Dim isLog As Boolean = ScaleType = XlScaleType.xlScaleLogarithmic
            Dim lo, hi As Double
            If Not DataRange(lo, hi) Then
                lo = If(isLog, 1, 0) : hi = If(isLog, 10, 1)
            End If
            If Not _minAuto Then lo = _min
            If Not _maxAuto Then hi = _max
            If isLog Then
                mn = If(_minAuto, Math.Pow(10, Math.Floor(Math.Log10(Math.Max(lo, 1.0E-300)))), _min)
                mx = If(_maxAuto, Math.Pow(10, Math.Ceiling(Math.Log10(Math.Max(hi, 1.0E-300)))), _max)
                If mx <= mn Then mx = mn * 10
                major = If(_majorAuto, 10, _major)
                minor = If(_minorAuto, 10, _minor)
                Return
            End If
            If _minAuto AndAlso lo > 0 AndAlso (hi - lo) >= hi / 6 Then lo = 0
            If _maxAuto AndAlso hi < 0 AndAlso (hi - lo) >= -lo / 6 Then hi = 0
            If hi <= lo Then
                If _maxAuto Then hi = lo + If(lo = 0, 1, Math.Abs(lo)) Else lo = hi - If(hi = 0, 1, Math.Abs(hi))
            End If
            Dim stp As Double = If(_majorAuto, NiceStep((hi - lo) / 5), _major)
            If stp <= 0 Then stp = 1
            mn = If(_minAuto, Math.Floor(lo / stp) * stp, _min)
            mx = If(_maxAuto, Math.Ceiling(hi / stp) * stp, _max)
            If mx <= mn Then mx = mn + stp
            major = stp
            minor = If(_minorAuto, stp / 5, _minor)
        End Sub

        Private Shared Function NiceStep(raw As Double) As Double
            If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
            Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim f As Double = raw / p
            Dim n As Double
            If f <= 1 Then
                n = 1
            ElseIf f <= 2 Then
                n = 2
            ElseIf f <= 5 Then
                n = 5
            Else
                n = 10
            End If
            Return n * p
        End Function

        Private Function Part(i As Integer) As Double
            Dim a, b, c, d As Double
            Scale(a, b, c, d)
            Select Case i
                Case 0 : Return a
                Case 1 : Return b
                Case 2 : Return c
            End Select
            Return d
        End Function

        Public Property MinimumScale As Double
            Get
                Return Part(0)
            End Get
            Set(value As Double)
                _min = value : _minAuto = False : _c.Changed()
            End Set
        End Property

        Public Property MaximumScale As Double
            Get
                Return Part(1)
            End Get
            Set(value As Double)
                _max = value : _maxAuto = False : _c.Changed()
            End Set
        End Property

        Public Property MajorUnit As Double
            Get
                Return Part(2)
            End Get
            Set(value As Double)
                _major = value : _majorAuto = False : _c.Changed()
            End Set
        End Property

        Public Property MinorUnit As Double
            Get
                Return Part(3)
            End Get
            Set(value As Double)
                _minor = value : _minorAuto = False : _c.Changed()
            End Set
        End Property

        Public Property MinimumScaleIsAuto As Boolean
            Get
                Return _minAuto
            End Get
            Set(value As Boolean)
                _minAuto = value
            End Set
        End Property

        Public Property MaximumScaleIsAuto As Boolean
            Get
                Return _maxAuto
            End Get
            Set(value As Boolean)
                _maxAuto = value
            End Set
        End Property

        Public Property MajorUnitIsAuto As Boolean
            Get
                Return _majorAuto
            End Get
            Set(value As Boolean)
                _majorAuto = value
            End Set
        End Property

        Public Property MinorUnitIsAuto As Boolean
            Get
                Return _minorAuto
            End Get
            Set(value As Boolean)
                _minorAuto = value
            End Set
        End Property

        Public Property ScaleType As XlScaleType = XlScaleType.xlScaleLinear
        Public Property CrossesAt As Double
        Public Property HasTitle As Boolean
        Public Property HasMajorGridlines As Boolean
        Public Property HasMinorGridlines As Boolean
        Public Property MajorTickMark As XlTickMark = XlTickMark.xlTickMarkOutside
        Public Property MinorTickMark As XlTickMark = CType(-4142, XlTickMark)   ' Excel's xlTickMarkNone

        Public ReadOnly Property AxisTitle As AxisTitle
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property TickLabels As TickLabels
            Get
                Return _ticks
            End Get
        End Property

        Public ReadOnly Property MajorGridlines As Gridlines
            Get
                Return _majorGrid
            End Get
        End Property

        Public ReadOnly Property MinorGridlines As Gridlines
            Get
                Return _minorGrid
            End Get
        End Property

    End Class

    Public Class AxisTitle
        Private ReadOnly _fmt As New FmtBag

        Public Property Caption As String = String.Empty

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_fmt, "Font.")
            End Get
        End Property

    End Class

    Public Class ChartTitle
        Private ReadOnly _fmt As New FmtBag

        Public Property Text As String = String.Empty

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_fmt, "Font.")
            End Get
        End Property

    End Class

    Public Class TickLabels
        Private ReadOnly _fmt As New FmtBag

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_fmt, "Font.")
            End Get
        End Property

    End Class

    Public Class Gridlines
        Private ReadOnly _fmt As New FmtBag

        Public ReadOnly Property Border As Border
            Get
                Return New Border(_fmt, "Border.")
            End Get
        End Property
    End Class

    Public Class Legend
        Private ReadOnly _c As Chart
        Private ReadOnly _fmt As New FmtBag
        Friend ReadOnly Deleted As New HashSet(Of Series)

        Friend Sub New(c As Chart)
            _c = c
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_fmt, "Font.")
            End Get
        End Property

        Public ReadOnly Property Border As Border
            Get
                Return New Border(_fmt, "Border.")
            End Get
        End Property

        ''' <summary>The legend's entries: one per visible series not deleted from the legend.</summary>
        Public Function LegendEntries(Optional Index As Object = Nothing) As Object
            Dim le As New LegendEntries(Me, _c.SeriesList.Where(Function(s) Not s.Filtered AndAlso Not Deleted.Contains(s)).ToList())
            If XlArgs.IsMissing(Index) Then Return le
            Return le.Item(Index)
        End Function
    End Class

    Public Class LegendEntries
        Private ReadOnly _l As Legend
        Private ReadOnly _s As List(Of Series)

        Friend Sub New(l As Legend, s As List(Of Series))
            _l = l
            _s = s
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _s.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As LegendEntry
            Get
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > _s.Count Then Throw New COMException("Invalid Parameter", &H800A03EC)
                Return New LegendEntry(_l, _s(i - 1))
        End Get
        End Property

    End Class

    Public Class LegendEntry
        Private ReadOnly _l As Legend
        Private ReadOnly _s As Series

        Friend Sub New(l As Legend, s As Series)
            _l = l
            _s = s
        End Sub

        Public ReadOnly Property LegendKey As LegendKey
            Get
                Return New LegendKey(_s)
            End Get
        End Property

        Public Function Delete() As Object
            _l.Deleted.Add(_s)
            Return True
        End Function
    End Class

    Public Class LegendKey
        Private ReadOnly _s As Series

        Friend Sub New(s As Series)
            _s = s
        End Sub

        Public Property InvertIfNegative As Boolean
            Get
                Return _s.InvertIfNegative
            End Get
            Set(value As Boolean)
                _s.InvertIfNegative = value
            End Set
        End Property

    End Class

    Public Class ChartArea
        Private ReadOnly _c As Chart
        Private ReadOnly _fmt As New FmtBag

        Friend Sub New(c As Chart)
            _c = c
        End Sub

        Public ReadOnly Property Border As Border
            Get
                Return New Border(_fmt, "Border.")
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(_fmt, "Interior.")
            End Get
        End Property

        Public Property AutoScaleFont As Object = True

        ''' <summary>Puts the chart's picture on the clipboard.</summary>
        Public Function Copy() As Object
            ' A bitmap of the plain picture goes to the clipboard, where Excel copies the chart
            ' itself, so pasting gives a picture rather than a chart.
            ChartPicture.ToClipboard(_c)
            Return True
        End Function

    End Class

    ''' <summary>The plot area: where the axes are drawn inside the chart (in points from the chart's top-left).
    ''' Until the program sets it, it follows the chart's size.</summary>
    Public Class PlotArea
        Private ReadOnly _c As Chart
        Private ReadOnly _fmt As New FmtBag
        Private _left, _top, _width, _height As Double?

        Friend Sub New(c As Chart)
            _c = c
        End Sub

        Friend Sub CopyTo(p As PlotArea)
            p._left = _left : p._top = _top : p._width = _width : p._height = _height
        End Sub

        Public Property Left As Double
            Get
                ' Defaults here are fixed numbers: 50 points left, 30 or 12 top, and the chart's
                ' size less 20 and 40 points with a floor of 10. A 400 by 300 chart without title
                ' gives a plot 330 wide and 248 high, whereas Excel lays the plot area out from
                ' titles, labels and legend.
                Return If(_left, 50.0)
            End Get
            Set(value As Double)
                _left = value
            End Set
        End Property

        Public Property Top As Double
            Get
                Return If(_top, If(_c.HasTitle, 30.0, 12.0))
            End Get
            Set(value As Double)
                _top = value
            End Set
        End Property

        Public Property Width As Double
            Get
                Return If(_width, Math.Max(10.0, _c.Owner.Width - Left - 20))
            End Get
            Set(value As Double)
                _width = value
            End Set
        End Property

        Public Property Height As Double
            Get
                Return If(_height, Math.Max(10.0, _c.Owner.Height - Top - 40))
            End Get
            Set(value As Double)
                _height = value
            End Set
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(_fmt, "Interior.")
            End Get
        End Property

    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly _c As Chart

        Friend Sub New(c As Chart)
            _c = c
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _c.ShapeList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If TypeOf Index Is String Then
                    For Each s As Shape In _c.ShapeList
                        If String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return s
                    Next
                    Throw New ArgumentException("The item with the specified name wasn't found.")
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > _c.ShapeList.Count Then Throw New ArgumentException("The index into the specified collection is out of bounds.")
                Return _c.ShapeList(i - 1)
            End Get
        End Property

        Public Function AddTextbox(Orientation As Microsoft.Office.Core.MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            ' Orientation is ignored and the text is always drawn horizontally, unlike Excel,
            ' which sets vertical or rotated text.
            Dim s As New Shape(_c.ShapeList)
            s.Name = "TextBox " & (_c.ShapeList.Count + 1)
            s.Left = Left : s.Top = Top : s.Width = Width : s.Height = Height
            _c.ShapeList.Add(s)
            _c.Changed()
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _c.ShapeList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Private ReadOnly _owner As List(Of Shape)
        Private ReadOnly _frame As TextFrame

        Friend Sub New(owner As List(Of Shape))
            _owner = owner
            _frame = New TextFrame(Me)
        End Sub

        Friend Function Clone() As Shape
            Dim s As New Shape(Nothing)
            s.Name = Name : s.Left = Left : s.Top = Top : s.Width = Width : s.Height = Height
            s.Visible = Visible : s.Placement = Placement
            s._frame.Text = _frame.Text
            Return s
        End Function

        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        ''' <summary>
        ''' Friend here, so programs cannot set a box's height directly, while Excel's Shape.Height
        ''' is public.
        ''' </summary>
        Friend Property Height As Single
        Public Property Visible As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoTrue
        Public Property Placement As XlPlacement = CType(1, XlPlacement)   ' Excel's xlMoveAndSize

        Public ReadOnly Property TextFrame As TextFrame
            Get
                Return _frame
            End Get
        End Property

        Public Sub Delete()
            If _owner IsNot Nothing Then _owner.Remove(Me)
        End Sub

        ''' <summary>With AutoSize on, the box takes the size of its text (about 7 points a character, 16 a line).</summary>
        Friend Sub FitText()
            Dim lines() As String = _frame.Text.Split(ControlChars.Lf)
            Width = CSng(Math.Max(10, lines.Max(Function(l) l.TrimEnd(ControlChars.Cr).Length) * 7 + 8))
            Height = CSng(lines.Length * 16 + 6)
        End Sub
    End Class

    Public Class TextFrame
        Private ReadOnly _shape As Shape
        Private ReadOnly _fmt As New FmtBag
        Private _auto As Boolean
        Friend Text As String = String.Empty

        Friend Sub New(s As Shape)
            _shape = s
        End Sub

        Public Property AutoSize As Boolean
            Get
                Return _auto
            End Get
            Set(value As Boolean)
                _auto = value
                If value Then _shape.FitText()
            End Set
        End Property

        Public Function Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Return New Characters(Function() Text, Sub(v)
                                                      Text = v
                                                      If _auto Then _shape.FitText()
                                                  End Sub, _fmt, Start, Length)
        End Function
    End Class

    ''' <summary>Characters(Start, Length) of a text: reads and replaces that part; its font settings are kept per part.</summary>
    Public Class Characters
        Private ReadOnly _get As Func(Of String)
        Private ReadOnly _set As Action(Of String)
        Private ReadOnly _fmt As FmtBag
        Private ReadOnly _start As Integer
        Private ReadOnly _len As Integer

        Friend Sub New(getText As Func(Of String), setText As Action(Of String), fmt As FmtBag, start As Object, length As Object)
            _get = getText
            _set = setText
            _fmt = fmt
            _start = If(XlArgs.IsMissing(start), 1, CInt(start))
            _len = If(XlArgs.IsMissing(length), -1, CInt(length))
        End Sub

        Public Property Text As String
            Get
                Dim t As String = If(_get(), String.Empty)
                Dim s As Integer = Math.Min(Math.Max(0, _start - 1), t.Length)
                Dim n As Integer = If(_len < 0, t.Length - s, Math.Min(_len, t.Length - s))
                Return t.Substring(s, Math.Max(0, n))
            End Get
            Set(value As String)
                Dim t As String = If(_get(), String.Empty)
                If _start <= 1 AndAlso _len < 0 Then
                    _set(value)
                    Return
                End If
                Dim s As Integer = Math.Min(Math.Max(0, _start - 1), t.Length)
                Dim n As Integer = If(_len < 0, t.Length - s, Math.Min(_len, t.Length - s))
                _set(t.Substring(0, s) & value & t.Substring(s + Math.Max(0, n)))
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                ' Each Start/Length pair keeps its font settings under its own key, so bolding
                ' Characters(1,5) does not show in Characters(3,2).Font. In Excel, the font
                ' belongs to the characters themselves.
                Return New Font(_fmt, "Font[" & _start & "," & _len & "].")
            End Get
        End Property
    End Class

    ''' <summary>Draws a chart's picture: white, the two axes, the visible series' points as dots, the text boxes' text.</summary>
    Friend Module ChartPicture
        Friend Function Draw(c As Chart) As Bitmap
            ' One pixel per point, so a chart 360 points wide gives a 360-pixel bitmap, whereas
            ' Excel's Export scales points to screen pixels (480 at 96 dpi).
            Dim w As Integer = Math.Max(1, CInt(Math.Round(c.Owner.Width)))
            Dim h As Integer = Math.Max(1, CInt(Math.Round(c.Owner.Height)))
            Dim bmp As New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(System.Drawing.Color.White)
                Dim pl As Single = CSng(c.PlotArea.Left), pt As Single = CSng(c.PlotArea.Top)
                Dim pw As Single = CSng(c.PlotArea.Width), ph As Single = CSng(c.PlotArea.Height)
                Dim xmn, xmx, ymn, ymx, u1, u2 As Double
                c.XAxis.Scale(xmn, xmx, u1, u2)
                c.YAxis.Scale(ymn, ymx, u1, u2)
                Dim xlog As Boolean = c.XAxis.ScaleType = XlScaleType.xlScaleLogarithmic
                Dim ylog As Boolean = c.YAxis.ScaleType = XlScaleType.xlScaleLogarithmic
                Dim fx As Func(Of Double, Single) = Function(v) pl + CSng(Frac(v, xmn, xmx, xlog) * pw)
                Dim fy As Func(Of Double, Single) = Function(v) pt + ph - CSng(Frac(v, ymn, ymx, ylog) * ph)
                Using pen As New Pen(System.Drawing.Color.Black, 1)
                    g.DrawLine(pen, pl, pt + ph, pl + pw, pt + ph)
                    g.DrawLine(pen, pl, pt, pl, pt + ph)
                End Using
                Dim k As Integer = 0
                For Each s As Series In c.SeriesList
                    If s.Filtered Then Continue For
                    Dim ys() As Double = Series.Numbers(s.ValuesSource)
                    Dim xs() As Double = If(s.XValuesSource Is Nothing, Enumerable.Range(1, ys.Length).Select(Function(i) CDbl(i)).ToArray(), Series.Numbers(s.XValuesSource))
                    Dim d As Single = If(s.MarkerStyle = XlMarkerStyle.xlMarkerStyleNone, 3.0F, CSng(Math.Max(3, Math.Min(s.MarkerSize, 12))))
                    Using br As New SolidBrush(s.DotColor(k))
                        For i As Integer = 0 To Math.Min(xs.Length, ys.Length) - 1
                            Dim x As Double = xs(i), y As Double = ys(i)
                            If Double.IsNaN(x) OrElse Double.IsNaN(y) Then Continue For
                            If (xlog AndAlso x <= 0) OrElse (ylog AndAlso y <= 0) Then Continue For
                            If x < xmn OrElse x > xmx OrElse y < ymn OrElse y > ymx Then Continue For
                            g.FillEllipse(br, fx(x) - d / 2, fy(y) - d / 2, d, d)
                        Next
                    End Using
                    k += 1
                Next
                ' Text boxes: their text, plainly, at the box's place.
                Using f As New System.Drawing.Font(FontFamily.GenericSansSerif, 9)
                    For Each sh As Shape In c.ShapeList
                        If sh.Visible = Microsoft.Office.Core.MsoTriState.msoFalse Then Continue For
                        g.DrawString(sh.TextFrame.Text, f, Brushes.Black, sh.Left, sh.Top)
                    Next
                End Using
            End Using
            Return bmp
        End Function

        Private Function Frac(v As Double, mn As Double, mx As Double, isLog As Boolean) As Double
            If isLog Then
                If mn <= 0 OrElse mx <= 0 Then Return 0
                Return (Math.Log10(v) - Math.Log10(mn)) / (Math.Log10(mx) - Math.Log10(mn))
            End If
            If mx = mn Then Return 0
            Return (v - mn) / (mx - mn)
        End Function

        Friend Sub ToClipboard(c As Chart)
            Using bmp As Bitmap = Draw(c)
                System.Windows.Forms.Clipboard.SetImage(bmp)
            End Using
        End Sub
    End Module

End Namespace
