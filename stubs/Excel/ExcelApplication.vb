' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project from
' the programs' own calls; it is not Excel. Every Application object shares one in-process "Excel" (its
' workbooks, active workbook, visibility), as one running Excel does. Workbooks keep their sheets and cells
' in memory; Workbooks.Open reads and SaveAs writes .xlsx files (ExcelFile.vb); Visible = True shows a plain
' window listing the sheets' cells (ExcelWindow.vb).
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Delegate Sub AppEvents_SheetActivateEventHandler(Sh As Object)
    Public Delegate Sub DocEvents_SelectionChangeEventHandler(Target As Range)

    ''' <summary>Application-level events (the ones the programs attach to).</summary>
    Public Interface AppEvents_Event
        Event SheetActivate As AppEvents_SheetActivateEventHandler
    End Interface

    ''' <summary>Worksheet-level events (the ones the programs attach to).</summary>
    Public Interface DocEvents_Event
        Event SelectionChange As DocEvents_SelectionChangeEventHandler
    End Interface

    ''' <summary>The one in-process Excel that every Application object stands for.</summary>
    Friend NotInheritable Class XlState
        Friend Shared ReadOnly Books As New List(Of Workbook)
        Friend Shared ActiveBook As Workbook
        Friend Shared Visible As Boolean
        Friend Shared ScreenUpdating As Boolean = True
        Friend Shared DisplayAlerts As Boolean = True
        Friend Shared WindowState As XlWindowState = CType(-4143, XlWindowState)   ' Excel's xlNormal
        Friend Shared SheetsInNewWorkbook As Integer = 1
        Friend Shared BookCounter As Integer
        Friend Shared ReadOnly Apps As New List(Of WeakReference)
        Friend Shared Viewer As ExcelViewer

        Friend Shared Sub Touch()
            If Viewer IsNot Nothing AndAlso ScreenUpdating Then Viewer.RefreshView()
        End Sub

        Friend Shared Sub RaiseSheetActivate(sh As Worksheet)
            For Each w As WeakReference In Apps.ToArray()
                Dim a As Application = TryCast(w.Target, Application)
                If a IsNot Nothing Then a.OnSheetActivate(sh)
            Next
        End Sub
    End Class

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Implements AppEvents_Event

        Private ReadOnly _wsf As New WorksheetFunction()
        Private ReadOnly _autoRecover As New AutoRecover()

        Public Sub New()
            ' Every Application registers here and shares the one XlState, so a second New
            ' Application sees the first one's workbooks. In Excel, each New Application starts a
            ' separate Excel with its own workbooks.
            XlState.Apps.Add(New WeakReference(Me))
        End Sub

        Public Event SheetActivate As AppEvents_SheetActivateEventHandler Implements AppEvents_Event.SheetActivate

        Friend Sub OnSheetActivate(sh As Worksheet)
            RaiseEvent SheetActivate(sh)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return "Microsoft Excel"
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                ' Always 16.0, whatever is installed, while Excel reports its own version.
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Hwnd As Integer
            Get
                If XlState.Viewer IsNot Nothing AndAlso XlState.Viewer.IsHandleCreated Then Return XlState.Viewer.Handle.ToInt32()
                ' Zero until the stub's window has a handle, whereas Excel returns its main
                ' window's handle even while hidden.
                Return 0
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return New Workbooks(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return XlState.ActiveBook
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                If XlState.ActiveBook Is Nothing Then Return Nothing
                Return XlState.ActiveBook.ActiveSheet
            End Get
        End Property

        Private ReadOnly Property ActiveWs As Worksheet
            Get
                Dim ws As Worksheet = TryCast(ActiveSheet, Worksheet)
                If ws Is Nothing Then Throw New COMException("No active worksheet.")
                Return ws
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Dim ws As Worksheet = TryCast(ActiveSheet, Worksheet)
                If ws Is Nothing Then Return Nothing
                Return ws.SelectionRange
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWs.Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveWs.Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return ActiveWs.Columns
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveWs.Range(Cell1, Cell2)
            End Get
        End Property

        Public ReadOnly Property WorksheetFunction As WorksheetFunction
            Get
                Return _wsf
            End Get
        End Property

        Public ReadOnly Property AutoRecover As AutoRecover
            Get
                Return _autoRecover
            End Get
        End Property

        Public ReadOnly Property Windows As XlWindows_RealNameIsWindows
            Get
                Return New XlWindows_RealNameIsWindows()
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return XlState.Visible
            End Get
            Set(value As Boolean)
                XlState.Visible = value
                ExcelViewer.ShowOrHide()
            End Set
        End Property

        Public Property ScreenUpdating As Boolean
            Get
                Return XlState.ScreenUpdating
            End Get
            Set(value As Boolean)
                XlState.ScreenUpdating = value
                XlState.Touch()
            End Set
        End Property

        Public Property DisplayAlerts As Boolean
            Get
                Return XlState.DisplayAlerts
            End Get
            Set(value As Boolean)
                XlState.DisplayAlerts = value
            End Set
        End Property

        Public Property WindowState As XlWindowState
            Get
                Return XlState.WindowState
            End Get
            Set(value As XlWindowState)
                XlState.WindowState = value
                ExcelViewer.ShowOrHide()
            End Set
        End Property

        Public Property SheetsInNewWorkbook As Integer
            Get
                Return XlState.SheetsInNewWorkbook
            End Get
            Set(value As Integer)
                XlState.SheetsInNewWorkbook = value
            End Set
        End Property

        ''' <summary>Keystrokes sent to Excel: the stand-in has no keyboard modes to leave, so there is nothing to do.</summary>
        Public Sub SendKeys(Keys As Object, Optional Wait As Object = Nothing)
        End Sub

        ''' <summary>Ends "Excel": every workbook is closed and the window goes away.</summary>
        Public Sub Quit()
            ' Every workbook is closed without saving and DisplayAlerts is not consulted, where
            ' Excel asks about unsaved workbooks while DisplayAlerts is True.
            For Each wb As Workbook In XlState.Books.ToArray()
                wb.Close(False)
            Next
            XlState.Visible = False
            ExcelViewer.ShowOrHide()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return XlState.Books.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim s As String = CStr(Index)
                    For Each wb As Workbook In XlState.Books
                        If String.Equals(wb.Name, s, StringComparison.OrdinalIgnoreCase) OrElse
                           String.Equals(IO.Path.GetFileNameWithoutExtension(wb.Name), s, StringComparison.OrdinalIgnoreCase) Then Return wb
                    Next
                    Throw New COMException("Subscript out of range", &H8002000B)
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > XlState.Books.Count Then Throw New COMException("Subscript out of range", &H8002000B)
                Return XlState.Books(i - 1)
            End Get
        End Property

        Public Function Add(Optional Template As Object = Nothing) As Workbook
            XlState.BookCounter += 1
            ' Template is ignored. The new book always gets SheetsInNewWorkbook blank worksheets,
            ' at least one, whereas Excel builds it from the template or sheet type passed.
            Dim wb As New Workbook(_app, "Book" & XlState.BookCounter, Nothing)
            For i As Integer = 1 To Math.Max(1, XlState.SheetsInNewWorkbook)
                wb.NewSheet(Nothing)
            Next
            wb.ActivateBook()
            Return wb
        End Function

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing,
                             Optional WriteResPassword As Object = Nothing, Optional IgnoreReadOnlyRecommended As Object = Nothing,
                             Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing,
                             Optional Converter As Object = Nothing, Optional AddToMru As Object = Nothing,
                             Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            ' UpdateLinks, ReadOnly, Password and the other options are ignored, unlike Excel,
            ' which honours them.
            Dim full As String = ExcelFile.FullPath(Filename)
            For Each wb As Workbook In XlState.Books
                If String.Equals(wb.FullName, full, StringComparison.OrdinalIgnoreCase) Then
                    wb.ActivateBook()
                    Return wb
                End If
            Next
            Dim nb As New Workbook(_app, IO.Path.GetFileName(full), full)
            ExcelFile.Read(nb, full)
            If nb.SheetList.Count = 0 Then nb.NewSheet(Nothing)
            nb.Saved = True
            nb.ActivateBook()
            Return nb
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return XlState.Books.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Private _name As String
        Private _full As String
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Friend ActiveWs As Worksheet
        Friend SheetCounter As Integer
        Friend WindowVisible As Boolean = True
        Friend WindowStateValue As XlWindowState = CType(-4143, XlWindowState)   ' Excel's xlNormal

        Friend Sub New(app As Application, name As String, fullName As String)
            App = app
            _name = name
            _full = fullName
            XlState.Books.Add(Me)
        End Sub

        Friend Function NewSheet(before As Worksheet, Optional after As Worksheet = Nothing, Optional name As String = Nothing) As Worksheet
            If name Is Nothing Then
                Do
                    SheetCounter += 1
                    name = "Sheet" & SheetCounter
                Loop While FindSheet(name) IsNot Nothing
            End If
            Dim ws As New Worksheet(Me, name)
            If before IsNot Nothing AndAlso SheetList.Contains(before) Then
                SheetList.Insert(SheetList.IndexOf(before), ws)
            ElseIf after IsNot Nothing AndAlso SheetList.Contains(after) Then
                SheetList.Insert(SheetList.IndexOf(after) + 1, ws)
            Else
                SheetList.Add(ws)
            End If
            If ActiveWs Is Nothing Then ActiveWs = ws
            Saved = False
            Return ws
        End Function

        Friend Function FindSheet(name As String) As Worksheet
            For Each ws As Worksheet In SheetList
                If String.Equals(ws.Name, name, StringComparison.OrdinalIgnoreCase) Then Return ws
            Next
            Return Nothing
        End Function

        Friend Sub ActivateBook()
            XlState.ActiveBook = Me
            XlState.Touch()
        End Sub

        Public ReadOnly Property Parent As Object
            Get
                Return App
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                If _full Is Nothing Then Return _name
                Return _full
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWs
            End Get
        End Property

        Public Property Saved As Boolean

        Public Sub Activate()
            ActivateBook()
        End Sub

        ''' <summary>Links to other workbooks: the stand-in's formulas never refer to another workbook, so there are none (Empty).</summary>
        Public Function LinkSources(Optional Type As Object = Nothing) As Object
            Return Nothing
        End Function

        Public Sub BreakLink(Name As String, Type As XlLinkType)
        End Sub

        ''' <summary>
        ''' Friend here, so programs cannot call Save on this stub; Excel's Workbook.Save is public.
        ''' </summary>
        Friend Sub Save()
            If _full Is Nothing Then
                SaveAs(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), _name & ".xlsx"))
            Else
                ExcelFile.Write(Me, _full)
                Saved = True
            End If
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange,
                          Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing)
            ' FileFormat, Password, AccessMode and the other options are ignored and
            ' ExcelFile.Write does the writing whatever format is asked for, whereas Excel saves
            ' in the requested format.
            Dim f As String = If(XlArgs.IsMissing(Filename), _name, CStr(Filename))
            If IO.Path.GetExtension(f) = String.Empty Then f &= ".xlsx"
            Dim full As String = ExcelFile.FullPath(f)
            ExcelFile.Write(Me, full)
            _full = full
            _name = IO.Path.GetFileName(full)
            Saved = True
            XlState.Touch()
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' A missing SaveChanges closes without saving, where Excel with DisplayAlerts on asks
            ' about unsaved changes. A given Filename is always used here, while Excel uses it
            ' only for a workbook never saved before.
            If Not XlArgs.IsMissing(SaveChanges) AndAlso CBool(SaveChanges) Then
                If Not XlArgs.IsMissing(Filename) Then SaveAs(Filename) Else Save()
            End If
            XlState.Books.Remove(Me)
            If XlState.ActiveBook Is Me Then
                XlState.ActiveBook = If(XlState.Books.Count > 0, XlState.Books(XlState.Books.Count - 1), Nothing)
            End If
            XlState.Touch()
        End Sub
    End Class

    ''' <summary>A workbook's sheets (Worksheets and Sheets; the stand-in has worksheets only).</summary>
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _wb As Workbook

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _wb.SheetList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim ws As Worksheet = _wb.FindSheet(CStr(Index))
                    If ws Is Nothing Then Throw New COMException("Subscript out of range", &H8002000B)
                    Return ws
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > _wb.SheetList.Count Then Throw New COMException("Subscript out of range", &H8002000B)
                Return _wb.SheetList(i - 1)
            End Get
        End Property

        ''' <summary>Adds Count new sheets before Before, after After, or before the active sheet; the last one added becomes active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Object
            ' Type is ignored, so every sheet added is a worksheet, whereas Excel adds a chart or
            ' other sheet for the matching Type.
            Dim n As Integer = If(XlArgs.IsMissing(Count), 1, CInt(Count))
            Dim b As Worksheet = TryCast(Before, Worksheet)
            Dim a As Worksheet = TryCast(After, Worksheet)
            If b Is Nothing AndAlso a Is Nothing Then b = _wb.ActiveWs
            Dim ws As Worksheet = Nothing
            For i As Integer = 1 To n
                ws = _wb.NewSheet(b, a)
                If a IsNot Nothing Then a = ws
            Next
            ws.Activate()
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _wb.SheetList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Window
        Private ReadOnly _wb As Workbook

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Public Property Visible As Boolean
            Get
                Return _wb.WindowVisible
            End Get
            Set(value As Boolean)
                _wb.WindowVisible = value
                ' Hiding the active workbook's window activates the last workbook whose window shows, as in Excel.
                If Not value AndAlso XlState.ActiveBook Is _wb Then XlState.ActiveBook = XlState.Books.FindLast(Function(b) b.WindowVisible)
                XlState.Touch()
            End Set
        End Property

        Public Property WindowState As XlWindowState
            Get
                Return _wb.WindowStateValue
            End Get
            Set(value As XlWindowState)
                _wb.WindowStateValue = value
            End Set
        End Property

    End Class

    ''' <summary>Application.Windows: one window per open workbook (the real type is named Windows, which would clash with
    ''' System.Windows in the programs' files).</summary>
    Public Class XlWindows_RealNameIsWindows

        Default Public ReadOnly Property Item(Index As Object) As Window
            Get
                If TypeOf Index Is String Then
                    For Each wb As Workbook In XlState.Books
                        If String.Equals(wb.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return New Window(wb)
                    Next
                    Throw New COMException("Subscript out of range", &H8002000B)
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > XlState.Books.Count Then Throw New COMException("Subscript out of range", &H8002000B)
                Return New Window(XlState.Books(i - 1))
            End Get
        End Property

    End Class

    Public Class AutoRecover
        Private _path As String = IO.Path.GetTempPath()

        Public Property Path As String
            Get
                Return _path
            End Get
            Set(value As String)
                _path = value
            End Set
        End Property

    End Class

    ''' <summary>Worksheet functions over ranges, arrays and numbers.</summary>
    Public Class WorksheetFunction
        Friend Sub New()
        End Sub

        Private Shared Function Numbers(ParamArray args() As Object) As List(Of Double)
            Dim l As New List(Of Double)
            For Each a As Object In args
                XlArgs.CollectNumbers(a, l)
            Next
            Return l
        End Function

        Public Function Min(Arg1 As Object, Optional Arg2 As Object = Nothing, Optional Arg3 As Object = Nothing) As Double
            Dim l As List(Of Double) = Numbers(Arg1, Arg2, Arg3)
            If l.Count = 0 Then Return 0
            Return l.Min()
        End Function

        Public Function Max(Arg1 As Object, Optional Arg2 As Object = Nothing, Optional Arg3 As Object = Nothing) As Double
            Dim l As List(Of Double) = Numbers(Arg1, Arg2, Arg3)
            If l.Count = 0 Then Return 0
            Return l.Max()
        End Function

    End Class

    ''' <summary>Helpers for COM-style optional arguments and values.</summary>
    Friend Module XlArgs
        Friend Function IsMissing(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is System.Reflection.Missing
        End Function

        ''' <summary>Adds the numbers in a value, array or range (text and empty cells are skipped, as Excel's MIN/MAX do).</summary>
        Friend Sub CollectNumbers(a As Object, l As List(Of Double))
            If IsMissing(a) Then Return
            If TypeOf a Is Range Then
                For Each c As XCell In DirectCast(a, Range).ExistingCells()
                    If IsNumber(c.Value) Then l.Add(Convert.ToDouble(c.Value))
                Next
            ElseIf TypeOf a Is Array Then
                For Each v As Object In DirectCast(a, Array)
                    If IsNumber(v) Then l.Add(Convert.ToDouble(v))
                Next
            ElseIf IsNumber(a) Then
                l.Add(Convert.ToDouble(a))
            ElseIf TypeOf a Is String Then
                Dim d As Double
                If Double.TryParse(CStr(a), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d) Then l.Add(d)
            End If
        End Sub

        Friend Function IsNumber(v As Object) As Boolean
            If v Is Nothing Then Return False
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Double, TypeCode.Single, TypeCode.Decimal, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64,
                     TypeCode.Byte, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64
                    Return True
            End Select
            Return False
        End Function
    End Module

End Namespace
