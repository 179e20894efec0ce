' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project:
' the enums the programs name, with the values they use (the numbers Excel's object model gives them; the
' programs also write some of them as plain numbers). Enums that the programs only import keep one value.
Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlBoth = 1
        xlCenter = -4108
        xlLeft = -4131
        xlRight = -4152
    End Enum

    Public Enum XlAxisGroup
        xlPrimary = 1
    End Enum

    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
    End Enum

    Public Enum XlBorderWeight
        xlThin = 2
    End Enum

    Public Enum XlBordersIndex
        xlEdgeBottom = 9
    End Enum

    Public Enum XlChartType
        xlXYScatter = -4169
    End Enum

    Public Enum XlDirection
        xlDown = -4121
    End Enum

    Public Enum XlErrorBarDirection
        xlY = 1
    End Enum

    Public Enum XlErrorBarType
        xlErrorBarTypeFixedValue = 1
    End Enum

    Public Enum XlErrorBars
        xlErrorBarIncludeBoth = 1
    End Enum

    Public Enum XlImageType
        xlBitmap = 2
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlLinkType
        xlLinkTypeExcelLinks = 1
    End Enum

    Public Enum XlMarkerStyle
        xlMarkerStyleNone = -4142
    End Enum

    Public Enum XlPlacement
        xlMove = 2
        xlFreeFloating = 3
    End Enum

    Public Enum XlRGB
        rgbBlack = 0
    End Enum

    Public Enum XlRangeValueDataType
        xlRangeValueDefault = 10
    End Enum

    Public Enum XlRowCol
        xlRows = 1
        xlColumns = 2
    End Enum

    Public Enum XlScaleType
        xlScaleLinear = -4132
        xlScaleLogarithmic = -4133
    End Enum

    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum

    Public Enum XlSearchOrder
        xlByRows = 1
    End Enum

    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetVeryHidden = 2
    End Enum

    Public Enum XlTickMark
        xlTickMarkCross = 4
        xlTickMarkOutside = 3
    End Enum

    Public Enum XlWindowState
        xlMinimized = -4140
    End Enum

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum

End Namespace
