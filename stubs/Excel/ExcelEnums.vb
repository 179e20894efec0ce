' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project:
' the enums the programs name, with the numbers Excel's object model gives them.
Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlBoth = 1
        xlCenter = -4108
        xlLeft = -4131
        xlRight = -4152
        xlTop = -4160
        xlBottom = -4107
        xlGeneral = 1
        xlNone = -4142
        xlAutomatic = -4105
        xlHorizontal = -4128
        xlVertical = -4166
    End Enum

    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum

    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
        xlSeriesAxis = 3
    End Enum

    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    Public Enum XlChartType
        xlXYScatter = -4169
        xlXYScatterLines = 74
        xlXYScatterLinesNoMarkers = 75
        xlXYScatterSmooth = 72
        xlXYScatterSmoothNoMarkers = 73
        xlLine = 4
        xlColumnClustered = 51
    End Enum

    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum

    Public Enum XlErrorBarDirection
        xlX = -4168
        xlY = 1
    End Enum

    Public Enum XlErrorBarType
        xlErrorBarTypeCustom = -4114
        xlErrorBarTypeFixedValue = 1
        xlErrorBarTypePercent = 2
        xlErrorBarTypeStDev = -4155
        xlErrorBarTypeStError = 4
    End Enum

    Public Enum XlErrorBars
        xlErrorBarIncludeBoth = 1
        xlErrorBarIncludeMinusValues = 3
        xlErrorBarIncludeNone = -4142
        xlErrorBarIncludePlusValues = 2
    End Enum

    Public Enum XlImageType
        xlBitmap = 2
        xlPicture = -4147
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlSlantDashDot = 13
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlLinkType
        xlLinkTypeExcelLinks = 1
        xlLinkTypeOLELinks = 2
    End Enum

    Public Enum XlMarkerStyle
        xlMarkerStyleAutomatic = -4105
        xlMarkerStyleCircle = 8
        xlMarkerStyleDash = -4115
        xlMarkerStyleDiamond = 2
        xlMarkerStyleDot = -4118
        xlMarkerStyleNone = -4142
        xlMarkerStylePicture = -4147
        xlMarkerStylePlus = 9
        xlMarkerStyleSquare = 1
        xlMarkerStyleStar = 5
        xlMarkerStyleTriangle = 3
        xlMarkerStyleX = -4168
    End Enum

    Public Enum XlPlacement
        xlMoveAndSize = 1
        xlMove = 2
        xlFreeFloating = 3
    End Enum

    Public Enum XlRGB
        rgbBlack = 0
        rgbWhite = 16777215
        rgbRed = 255
        rgbBlue = 16711680
        rgbGreen = 32768
    End Enum

    Public Enum XlRangeValueDataType
        xlRangeValueDefault = 10
        xlRangeValueXMLSpreadsheet = 11
        xlRangeValueMSPersistXML = 12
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
        xlByColumns = 2
    End Enum

    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum

    Public Enum XlTickMark
        xlTickMarkCross = 4
        xlTickMarkInside = 2
        xlTickMarkNone = -4142
        xlTickMarkOutside = 3
    End Enum

    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
        xlNormal = -4143
    End Enum

    Public Enum XlSaveAsAccessMode
        xlExclusive = 3
        xlNoChange = 1
        xlShared = 2
    End Enum

    Public Enum XlFileFormat
        xlWorkbookDefault = 51
        xlOpenXMLWorkbook = 51
        xlWorkbookNormal = -4143
        xlExcel8 = 56
        xlCSV = 6
    End Enum

End Namespace
