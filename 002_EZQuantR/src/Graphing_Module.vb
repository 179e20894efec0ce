' Declares the data shapes used for graphing and a handler that lets the user drag the chart's
' equation label. The structures carry plotted points, fitted-equation results, axis and display
' options, and per-series range and style settings. Graph_MouseDownMove works on left-button
' events only. It finds the chart shape named "EqnRsq", moves it to the pointer, and calls
' XferChartToImage so the new position is picked up. Any exception is reported through
' Display_Error with the method's name.
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports System.Linq.Enumerable
Partial Module Graphing
#Region "Globals"
    Friend Structure XYdat
        Dim X As Double
        Dim Y As Double
    End Structure

    Private Structure sColXL_strc
        Dim sData As String
        Dim sCrv As String
        Dim sProj As String
        Dim sProp As String
        Dim sDatRng As String
    End Structure
    Private Structure Prj
        Dim X As Double
        Dim y As Double
    End Structure
    Private Structure CurveSegmenterConstants
        Dim XInc As Double
        Dim EpsInc As Double
        Dim EpsX As Double
        Dim YScalar As Double
        Dim XScalar As Double
        Dim EpsGap As Double
    End Structure
    ''' <summary>
    ''' Holds a fit's type both as a number and as text, two coefficients, an R-squared value and
    ''' the two axis names; bA_is_log is a flag kept beside Aa.
    ''' </summary>
    Friend Structure Eq
        Dim iType As Integer
        Dim sType As String
        Dim Aa As Double
        Dim bA_is_log As Boolean
        Dim Bb As Double
        Dim Rsq As Single
        Dim xName As String
        Dim yName As String
    End Structure

    ''' <summary>
    ''' Each live axis bound and unit (dXLo, MajorUnitX and so on) has a Sav twin of the same type,
    ''' giving a second copy that can be restored later; the dG bounds are a separate third set.
    ''' </summary>
    Friend Structure GraphOpts
        Dim bCanResetTo As Boolean
        Dim bChartTitle As Boolean
        Dim bLegend As Boolean
        Dim bXAxisTitle As Boolean
        Dim bYAxisTitle As Boolean
        Dim bEqn As Boolean
        Dim bRsq As Boolean
        Dim bXlogEnable As Boolean
        Dim bYlogEnable As Boolean
        Dim bLogLinearEnable As Boolean

        Dim bXlog As Boolean
        Dim bYlog As Boolean
        Dim bLogLinear As Boolean
        Dim bDataRange As Boolean
        Dim bShowGridLines As Boolean
        Dim bShowGridMinor As Boolean
        Dim bShowSeriesDat As Boolean
        Dim bShowSeriesCrv As Boolean
        Dim bShowSeriesPrj As Boolean
        Dim bShowSeriesPrp As Boolean

        Dim sSeriesDatName As String
        Dim sSeriesCrvName As String
        Dim sSeriesPrjName As String
        Dim sSeriesPrpName As String

        Dim sTitle As String
        Dim sXAxisTitle As String
        Dim sYAxisTitle As String

        Dim dGXLo As Double
        Dim dGXHi As Double
        Dim dGYLo As Double
        Dim dGYHi As Double

        Dim dXLo As Double
        Dim dXHi As Double
        Dim dYLo As Double
        Dim dYHi As Double
        Dim dXLoSav As Double
        Dim dXHiSav As Double
        Dim dYLoSav As Double
        Dim dYHiSav As Double
        Dim MajorUnitX As Double
        Dim MinorUnitX As Double
        Dim MajorUnitY As Double
        Dim MinorUnitY As Double

        Dim MajorUnitXSav As Double
        Dim MinorUnitXSav As Double
        Dim MajorUnitYSav As Double
        Dim MinorUnitYSav As Double
    End Structure

    ''' <summary>
    ''' Locates a series by workbook, sheet and the text of its X and Y ranges, and caches its
    ''' extreme values beside its line and point styling.
    ''' </summary>
    Friend Structure Series
        Dim n As Integer

        Dim sWkb As String
        Dim sSht As String
        Dim sName As String
        Dim sRY As String
        Dim sRX As String
        Dim MinXVal As Double
        Dim MaxXVal As Double
        Dim MinYVal As Double
        Dim MaxYVal As Double
        Dim LineType As Integer
        Dim LineColor As Long
        Dim LineWeight As Integer
        Dim PointType As Integer
        Dim PointSize As Integer
        Dim PointColorForeground As Long
        Dim PointColorBackground As Long
        Dim bEnable As Boolean
        Dim bShow As Boolean
    End Structure

#End Region
#Region "Graphing Events"
    Friend Sub Graph_MouseDownMove(ByRef e As Windows.Forms.MouseEventArgs)
        Try

            ' Right, middle and button-less events return here, so the label moves only while the
            ' left button is held.
            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub


            ' Checking names first means a chart without this shape is left unchanged, instead of
            ' reaching Item with a name that is not there.
            For Each cshape As Microsoft.Office.Interop.Excel.Shape In GrfHost.Chart.Shapes
                If cshape.Name = "EqnRsq" Then
                    ' e.Y goes to Top and e.X to Left, so the shape's top-left corner lands on the
                    ' pointer position.
                    GrfHost.Chart.Shapes.Item("EqnRsq").Top = e.Y

                    GrfHost.Chart.Shapes.Item("EqnRsq").Left = e.X
                    ' Runs only after both coordinates are set, so one call covers the whole move;
                    ' Exit For stops after the first match.
                    XferChartToImage()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Graph_MouseDownMove")
        End Try
    End Sub
#End Region

End Module
