' Builds an Excel XY scatter chart of history, projection and proposed lot data and carries it
' into a picture box for display. Graph_Build finds the host workbook and sheet through
' GetGraphHostWkBk_WkSht, may swap in a model equation caption, and passes control to
' bSetUpGraphXL. CreateGraph checks the data arrays, settles which series can be shown, points the
' module at the host sheet, and runs SetInitialValues before it adds the chart. It then reads the
' data bounds, adds the series, scales the axes, moves the chart to the image and stores the final
' axis scales in GraphOptions. All of this state lives in module fields shared between these
' routines, so SetInitialValues must run before any series builder that uses BarHst or BarPrj.
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic

Partial Module Graphing

    Friend bGraphCtrlsOn As Boolean

    Private nIncPref As Integer
    Friend PicBox_Graph As PictureBox
    Friend oCht As Microsoft.Office.Interop.Excel.Chart

    ''' <summary>
    ''' User display choices; CreateGraph ANDs bShowProj and bShowProp with the matching bCanShow
    ''' flag, so a choice stays on only when the data for it exists.
    ''' </summary>
    Friend bShowCrv As Boolean = False
    Friend bShowProj As Boolean = False
    Friend bShowProp As Boolean = False
    Friend bShowLots As Boolean = False
    Friend bShowDat As Boolean = False
    Friend bShowScatter As Boolean = False
    Public bCrossAtMinScale As Boolean = False

    ''' <summary>
    ''' Set by CreateGraph from whether PrjGrf and PrpGrf hold entries; bCanShowLots is set True
    ''' once HstGrf is known to be non-empty.
    ''' </summary>
    Private bCanShowProj As Boolean = False
    Private bCanShowProp As Boolean = False
    Private bCanShowLots As Boolean = False

    ''' <summary>
    ''' Excel instance used for charting, assigned from MyExcel in CreateGraph.
    ''' </summary>
    Private WithEvents oXL As Microsoft.Office.Interop.Excel.Application
    Private oBk As Microsoft.Office.Interop.Excel.Workbook
    Private Osht As Microsoft.Office.Interop.Excel.Worksheet
    ''' <summary>
    ''' Actual name of the host worksheet, resolved from GrfHost.sWkSht; SetInitialValues writes it
    ''' into every series record's sSht.
    ''' </summary>
    Private sChtShtNam As String
    ''' <summary>
    ''' Per-series style records (workbook, sheet, legend name, line and marker settings) filled by
    ''' SetInitialValues.
    ''' </summary>
    Friend DatHst As Series
    Friend PltHst As Series
    Friend CrvSrs As Series
    Friend CrvPrj As Series
    Friend KtrPrj As Series
    Friend DatRng As Series
    ''' <summary>
    ''' BarHst has one record per history point; BarPrj has one per projection point when
    ''' projections are shown and is empty otherwise.
    ''' </summary>
    Friend BarHst() As Series
    Friend BarPrj() As Series

    Private sColXL As sColXL_strc

    ''' <summary>
    ''' GraphOptions holds the live settings; CreateGraph assigns the finished settings to
    ''' GraphOptionsOriginal for reset, and GraphOptionsRecentSave is flagged as not resettable.
    ''' </summary>
    Friend GraphOptions As GraphOpts
    Private GraphOptionsOriginal As GraphOpts
    Private GraphOptionsRecentSave As GraphOpts

    ''' <summary>
    ''' Filled by GetHistoryProjXYMaxMin; CreateGraph reads the lot begin/end and value bounds from
    ''' it.
    ''' </summary>
    Private DatMinMax As GrfMinMax

    Friend Eqn As Eq

    Friend sXVarName As String
    Friend sYVarName As String
    Friend sGraphTitle As String

    ''' <summary>
    ''' HstGrf must be non-empty for CreateGraph to build anything; SetInitialValues indexes
    ''' BarHst(0) sized from it.
    ''' </summary>
    Friend HstGrf() As XYdat
    Friend BarGrf(,) As XYdat
    Private PrjGrf() As XYdat
    Private PrpGrf() As XYdat
    Private dCrvX() As Double
    Private dCrvY() As Double
    Private vCrv(,) As Double
    Private bXferChartToImage As Boolean
    Private bGraphSave As Boolean
    ''' <summary>
    ''' Passed to bScaleAxis as the low and high arguments for the X and Y axes.
    ''' </summary>
    Private xPctLo As Single
    Private xPctHi As Single
    Private yPctLo As Single
    Private yPctHi As Single
    Private bGraphingControlsHidden As Boolean
    Private dGraphMinX As Double

#Region "Graph_Build"

    ''' <summary>
    ''' Opens a new graph options form above all others and disables the calling form; the Finally
    ''' block puts the calling form's cursor back even when an error occurs.
    ''' </summary>
    Friend Sub ShowGraphOptions(ByRef CallingForm As Windows.Forms.Form)
        Try
            CallingForm.Cursor = Cursors.WaitCursor

            EZQforms.GraphOptions = New GraphOptions_form
            EZQforms.GraphOptions.Show()
            ' Positioning follows Show, so the form exists on screen before it is placed.
            PositionGraphOptions(EZQforms.GraphOptions)
            EZQforms.GraphOptions.TopMost = True

            DisablePredecessorForm(CallingForm)
        Catch ex As Exception
            Dim sEm As String = ex.Message
            Dim ErrNum As Integer = Err.Number
            Display_Error(sEm, ErrNum, "ShowGraphOptions")

            ' Setting Err.Number again after Display_Error leaves the caught error number in place
            ' for the caller to inspect.
            Err.Number = ErrNum
        Finally
            CallingForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of bSetUpGraphXL only when the graph host was found, and False otherwise;
    ''' on an exception it returns Nothing, which reads as False for a Boolean. sGraphEq is ByRef,
    ''' so the caller receives any caption swapped in here.
    ''' </summary>
    Friend Function Graph_Build(ByRef sGraphEq As String) As Boolean
        Dim bPass As Boolean = False

        Try


            ' The picture box is captured first because CreateGraph sizes the new chart from its
            ' width and height.
            PicBox_Graph = EZQforms.ImpCrvForm.Image1

            Dim bGrfHostIdent As Boolean


            EZQforms.Main.Cursor = Cursors.WaitCursor

            bGrfHostIdent = GetGraphHostWkBk_WkSht(GrfHost)


            With GrfHost

                If bGrfHostIdent Then

                    ' The check ignores case. Unless the caption mentions "lot data", Model 1 and
                    ' Model 6 replace it with a fixed equation caption, and any other model leaves
                    ' it as passed in.
                    If sGraphEq.ToLower.IndexOf("lot data") < 0 Then
                        Select Case ImpCrv_Inf.Model
                            Case 1                  'all
                                sGraphEq = "Standard Model, Cum Avg Theory, Derived Unit Curve" &
                                vbCr & " Y' = aX^(b+1) - a(X-1)^(b+1) "

                            Case 6
                                sGraphEq = "Fixed Level of Effort Model, Unit Theory" & vbCrLf &
                                " Y' = Y - cZ = aX^b,  (Z = lot production time per unit)"

                        End Select
                    End If

                    bPass = bSetUpGraphXL(sGraphEq)

                End If

            End With

            Return bPass

        Catch ex As Exception
            Dim sEm As String = ex.Message
            Dim ErrNum As Integer = Err.Number
            Display_Error(sEm, ErrNum, "Graph_Build")

            Err.Number = ErrNum
            Return Nothing
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Function

#End Region

#Region "CreateGraph"

    ''' <summary>
    ''' Returns False when the general values, data arrays, sheet setup, bounds or scaling fail;
    ''' errors are reported and also return False.
    ''' </summary>
    Public Function CreateGraph() As Boolean
        Try
            Dim dXa As Double
            Dim dXb As Double
            Dim dYa As Double
            Dim dYb As Double

            If Not SetGraphingValues_general(EZQforms.ImpCrvForm) Then Return False

            If HstGrf Is Nothing Then Return False
            If HstGrf.Length = 0 Then Return False

            bCanShowLots = True
            If PrjGrf Is Nothing Then
                bCanShowProj = False
            Else
                bCanShowProj = (PrjGrf.Length > 0)
            End If
            ' Example: the user asked for projections but PrjGrf is empty, so bShowProj becomes
            ' False and SetInitialValues never sizes BarPrj from an empty or Nothing PrjGrf.
            bShowProj = bShowProj And bCanShowProj

            If PrpGrf Is Nothing Then
                bCanShowProp = False
            Else
                bCanShowProp = (PrpGrf.Length > 0)
            End If
            bShowProp = bShowProp And bCanShowProp

            ' Set up worksheet.
            If Not IsNothing(MyExcel.Selection) Then
                ' When the selection is not a range, its Parent chain is climbed (late-bound). If
                ' any level's type name contains "chart", A1 on the active sheet is selected and
                ' the walk stops; otherwise the walk ends at the Application object.
                Dim obj
                obj = MyExcel.Selection
                If TypeName(obj).ToLower <> "range" Then
                    Do
                        If TypeName(obj).ToLower.IndexOf("chart") >= 0 Then
                            MyExcel.ActiveWorkbook.ActiveSheet.Range("A1").Select()
                            Exit Do

                        Else
                            obj = obj.parent
                        End If
                    Loop Until TypeName(obj).ToLower = "application"
                End If
            End If




            oXL = MyExcel

            ' Excel is minimized only when it is visible, so a hidden instance stays hidden.
            If oXL.Visible = True Then
                oXL.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
            End If

            oBk = oXL.Workbooks(GrfHost.sWkBk)

            ' Reading Name back through the sheet turns GrfHost.sWkSht, whether it is a name or an
            ' index, into the real sheet name used for every series.
            sChtShtNam = CType(oBk.Worksheets(GrfHost.sWkSht), Microsoft.Office.Interop.Excel._Worksheet).Name

            Osht = oBk.Worksheets(sChtShtNam)

            ' Must precede chart creation because the series records need the workbook and sheet
            ' names and BarHst/BarPrj must be sized.
            If Not SetInitialValues() Then Return False

            ' Add the chart and retrieve a reference to it.
            oCht = CType(CType(CType(Osht, _
                               Microsoft.Office.Interop.Excel._Worksheet).ChartObjects(), _
                               Microsoft.Office.Interop.Excel.ChartObjects).Add(0, 0, PicBox_Graph.Width, PicBox_Graph.Height), Microsoft.Office.Interop.Excel.ChartObject).Chart

            ' Modify the chart type and apply chart options.
            oCht.HasLegend = False
            oCht.ChartType = Microsoft.Office.Interop.Excel.XlChartType.xlXYScatter

            Dim nChtSht As Integer
            ' The last ChartObject by index (Count) is treated as the one just added, and its
            ' placement is set to move with cells.
            nChtSht = CType(CType(Osht, Microsoft.Office.Interop.Excel._Worksheet).ChartObjects(), Microsoft.Office.Interop.Excel.ChartObjects).Count

            With CType(CType(Osht, Microsoft.Office.Interop.Excel._Worksheet).ChartObjects(nChtSht), Microsoft.Office.Interop.Excel.ChartObject)
                .Placement = Microsoft.Office.Interop.Excel.XlPlacement.xlMove          'moveAndSize: 1; move: 2; freefloating: 3
            End With

            If Not GetHistoryProjXYMaxMin() Then Return False
            ' Naming is crossed: dXb is the low X, dXa the high X, dYa the low Y and dYb the high
            ' Y. Example: lots spanning units 1 to 50 with values 2.0 to 9.5 give dXb=1, dXa=50,
            ' dYa=2.0, dYb=9.5.
            With DatMinMax
                dXb = .MinLotBgn
                dXa = .MaxLotEnd
                dYa = .MinLotVal
                dYb = .MaxLotVal
            End With

            If Not bGetHistorySeries_Dat() Then Return False

            With GraphOptions
                ' Line breaks in the titles become Chr(182) so each title is held on one line;
                ' SetInitialValues turns Chr(182) back into vbCr for series names.
                .sTitle = sCleanOutCarriageCtrls(sGraphTitle, Chr(182))
                .sYAxisTitle = sCleanOutCarriageCtrls(sYVarName, Chr(182))
                .sXAxisTitle = sCleanOutCarriageCtrls(sXVarName, Chr(182))
                ' Both log options are enabled here, after SetInitialValues reset them to False.
                .bXlogEnable = True
                .bYlogEnable = True
                .bLogLinearEnable = .bXlogEnable Or .bYlogEnable
            End With
            With oCht
                ChartTitleHandler()
                .ChartArea.Interior.Color = EZQ_Color.Graph_Back
                .ChartArea.Border.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                .ChartArea.Border.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                .ChartArea.Border.Color = EZQ_Color.Gridline
                .PlotArea.Interior.Color = EZQ_Color.Graph_Back
                Dim oXA As Microsoft.Office.Interop.Excel.Axis = CType(CType(oCht, Microsoft.Office.Interop.Excel._Chart).Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary), Microsoft.Office.Interop.Excel.Axis)
                Dim oYA As Microsoft.Office.Interop.Excel.Axis = CType(CType(oCht, Microsoft.Office.Interop.Excel._Chart).Axes(Microsoft.Office.Interop.Excel.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary), Microsoft.Office.Interop.Excel.Axis)
                With oYA
                    YAxisTitleHandler()
                    .HasMajorGridlines = GraphOptions.bShowGridLines
                    .HasMinorGridlines = GraphOptions.bShowGridMinor
                    .MajorTickMark = Microsoft.Office.Interop.Excel.XlTickMark.xlTickMarkCross
                    .MinorTickMark = Microsoft.Office.Interop.Excel.XlTickMark.xlTickMarkOutside
                End With
                With oXA
                    XAxisTitleHandler()
                    .HasMajorGridlines = GraphOptions.bShowGridLines
                    .HasMinorGridlines = GraphOptions.bShowGridMinor
                    .MajorTickMark = Microsoft.Office.Interop.Excel.XlTickMark.xlTickMarkCross
                    .MinorTickMark = Microsoft.Office.Interop.Excel.XlTickMark.xlTickMarkOutside
                End With


                ' The projection series is built with the current bounds before they are stored
                ' and the axes scaled, and the proposed series is tried only when the projection
                ' series succeeded.
                If bShowProj Then
                    If bGetSeries_Proj(dXb, dXa, dYa, dYb) Then
                        If bShowProp Then
                            bGetSeries_Prop(dXb, dXa, dYa, dYb)
                        End If
                    End If
                End If

                ' Continuing the example, dGXLo=1, dGXHi=50, dGYLo=2.0, dGYHi=9.5.
                With GraphOptions
                    .dGXHi = dXa
                    .dGXLo = dXb
                    .dGYHi = dYb
                    .dGYLo = dYa
                End With

                ' Y is scaled before X, and each call passes the high bound before the low one;
                ' only the X call passes True.
                If Not bScaleAxis(oYA, yPctLo, yPctHi, dYb, dYa, False) Then Return False
                If Not bScaleAxis(oXA, xPctLo, xPctHi, dXa, dXb, True) Then Return False

                If bShowCrv Then
                    If Not bGenerateSeries_Crv() Then Return False
                    ' The data range series and legend are added only when both the curve and
                    ' projections are shown.
                    If bShowProj Then
                        GraphOptions.bLegend = True
                        ShowDataRange()
                    End If

                End If

                If bShowLots Then
                    bGetSeries_Bars()
                End If

                ' With data points hidden, the history plot-point series is removed from the chart
                ' and its record disabled.
                If Not bShowDat Then
                    RemoveSeries(DatHst.sName)
                    DatHst.bEnable = False
                End If

                LegendHandler()
                ' The chart is copied to the image before font autoscaling is turned off and
                ' ResizeCopyChart runs.
                XferChartToImage()
                .ChartArea.AutoScaleFont = False
                If Not ResizeCopyChart() Then Return False

                ' Create formatting between image and chart
                With oXA
                    ' Scales are read back from Excel after it has settled the axes; the Sav
                    ' copies keep these values so a later reset can restore them.
                    GraphOptions.dXLo = .MinimumScale
                    GraphOptions.dXHi = .MaximumScale
                    GraphOptions.dXLoSav = GraphOptions.dXLo
                    GraphOptions.dXHiSav = GraphOptions.dXHi
                    GraphOptions.MajorUnitX = .MajorUnit
                    GraphOptions.MinorUnitX = .MinorUnit
                    GraphOptions.MajorUnitXSav = GraphOptions.MajorUnitX
                    GraphOptions.MinorUnitXSav = GraphOptions.MinorUnitX
                End With

                With oYA
                    GraphOptions.dYLo = .MinimumScale
                    GraphOptions.dYHi = .MaximumScale
                    GraphOptions.dYLoSav = GraphOptions.dYLo
                    GraphOptions.dYHiSav = GraphOptions.dYHi
                    GraphOptions.MajorUnitY = .MajorUnit
                    GraphOptions.MinorUnitY = .MinorUnit
                    GraphOptions.MajorUnitYSav = GraphOptions.MajorUnitY
                    GraphOptions.MinorUnitYSav = GraphOptions.MinorUnitY
                End With

            End With

            ' The finished options become the resettable original, and the recent-save record is
            ' marked not resettable, so reset starts from the graph just built.
            GraphOptionsOriginal = GraphOptions
            GraphOptionsOriginal.bCanResetTo = True
            GraphOptionsRecentSave.bCanResetTo = False
            With EZQforms.ImpCrvForm
                .Panel1a.Visible = True
                .cmdOptions.Visible = True
                .cmdReset_0.Enabled = False
                .cmdReset_1.Enabled = False
                Call SetResetButtons()
            End With

            bGraphSave = False

            Return True

        Catch ex As Exception
            Dim sEm As String = ex.Message
            Dim ErrNum As Integer = Err.Number
            Display_Error(sEm, ErrNum, "CreateGraph")

            Err.Number = ErrNum
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills every series style record with the host workbook and sheet, a legend name, and line
    ''' and marker settings, and sets GraphOptions defaults. It requires a non-empty HstGrf, and a
    ''' non-empty PrjGrf when bShowProj is True. -4142 is Excel's "none" value and marks an unused
    ''' line or marker property.
    ''' </summary>
    Private Function SetInitialValues() As Boolean
        Try
            ' RGB packs red + green*256 + blue*65536, the color order Excel expects.
            Dim nRedLine As Integer = RGB(255, 0, 0)                'red
            Dim nGrnLine As Integer = RGB(51, 170, 0)               'dark green
            Dim n As Integer
            Dim nn As Integer

            ' ReDim BarPrj(-1) yields an empty array, so the later Length > 0 checks skip
            ' projection bars.
            ReDim BarHst(HstGrf.Length - 1)
            If bShowProj Then
                ReDim BarPrj(PrjGrf.Length - 1)
            Else
                ReDim BarPrj(-1)
            End If

            With DatHst
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Plot Point"
                .LineType = -4142
                .LineWeight = -4142
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointType = 8
                .PointSize = 4
                .PointColorForeground = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointColorBackground = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .bEnable = False
                .bShow = False

                .IncludeInLegend = True
            End With

            With PltHst
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Plot Point"
                .LineType = -4142
                .LineWeight = -4142
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointType = 1
                .PointSize = 3
                .PointColorForeground = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointColorBackground = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .bEnable = False
                .bShow = False
                .IncludeInLegend = True
            End With

            With BarHst(0)
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Lot (data)"
                ' AppId 1 or 2 gets a two-line legend name for the first history bar.
                If ImpCrv_Inf.AppId = 1 Or ImpCrv_Inf.AppId = 2 Then .sName = "Reference" & vbCr & "Lot"
                .LineType = 1                                               'xlLineStyleNone, xlAutomatic (xlContinuous), xlContinuous, xlDash, xlDashDot, xlDashDotDot, xlDot, xlSlantDashDot
                .LineWeight = 2
                .LineColor = nRedLine
                .PointType = -4142
                .PointSize = -4142
                .PointColorForeground = -4142L
                .PointColorBackground = -4142L
                .bEnable = False
                .bShow = False
                .IncludeInLegend = True
            End With

            With CrvPrj
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Proj'n"
                .LineType = -4142
                .LineWeight = -4142
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointType = 1
                .PointSize = 4
                .PointColorForeground = System.Drawing.ColorTranslator.ToOle(Color.Red)
                .PointColorBackground = System.Drawing.ColorTranslator.ToOle(Color.Red)
                .bEnable = False
                .bShow = False
                .IncludeInLegend = True
            End With

            If BarPrj.Length > 0 Then
                With BarPrj(0)
                    .sWkb = GrfHost.sWkBk
                    .sSht = sChtShtNam
                    .sName = "Lot (proj'n)"
                    .LineType = 1
                    ' -4138 is Excel's medium line weight.
                    .LineWeight = -4138
                    .LineColor = nGrnLine
                    .PointType = -4142
                    .PointSize = -4142
                    .PointColorForeground = -4142L
                    .PointColorBackground = -4142L
                    .bEnable = False
                    .bShow = False
                    .IncludeInLegend = True
                End With
            End If

            With KtrPrj
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Prop'd"
                .LineType = -4142
                .LineWeight = -4142
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointType = 2
                .PointSize = 5
                ' The foreground color already held by KtrPrj is kept and used for the background
                ' as well.
                .PointColorForeground = KtrPrj.PointColorForeground
                .PointColorBackground = KtrPrj.PointColorForeground
                .bEnable = False
                .bShow = False
                .IncludeInLegend = True
            End With

            With CrvSrs
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Curve"
                .LineType = 1
                .LineWeight = 2
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
                .PointType = -4142
                .PointSize = -4142
                .PointColorForeground = -4142L
                .PointColorBackground = -4142L
                .bEnable = False
                .bShow = False
                .IncludeInLegend = True
            End With

            With DatRng
                .sWkb = GrfHost.sWkBk
                .sSht = sChtShtNam
                .sName = "Data" & vbCr _
                    & "Range"
                ' -4115 is Excel's dashed line style.
                .LineType = -4115
                .LineWeight = 2
                .LineColor = System.Drawing.ColorTranslator.ToOle(Color.Blue)
                .PointType = -4142
                .PointSize = -4142
                .PointColorForeground = -4142L
                .PointColorBackground = -4142L
                ' DatRng is the only record that starts enabled; every other series starts
                ' disabled and hidden.
                .bEnable = True
                .bShow = False
                .IncludeInLegend = True
            End With

            ' Every later bar copies the style of bar 0 and is left out of the legend, so one
            ' entry stands for all bars. Example: three history points give "Lot (data)", "Lot2",
            ' "Lot3"; Trim strips the leading space Str adds.
            For n = 1 To BarHst.Length - 1
                BarHst(n).sWkb = BarHst(0).sWkb
                BarHst(n).sSht = BarHst(0).sSht
                BarHst(n).sName = "Lot" & Str(n + 1).ToString.Trim
                BarHst(n).LineType = BarHst(0).LineType
                BarHst(n).LineWeight = BarHst(0).LineWeight
                BarHst(n).LineColor = BarHst(0).LineColor
                BarHst(n).PointType = BarHst(0).PointType
                BarHst(n).PointSize = BarHst(0).PointSize
                BarHst(n).PointColorForeground = BarHst(0).PointColorForeground
                BarHst(n).PointColorBackground = BarHst(0).PointColorBackground
                BarHst(n).bEnable = BarHst(0).bEnable
                BarHst(n).bShow = BarHst(0).bShow
                BarHst(n).IncludeInLegend = False
            Next

            If BarPrj.Length > 0 Then
                For nn = 1 To BarPrj.Length - 1
                    BarPrj(nn).sWkb = BarPrj(0).sWkb
                    BarPrj(nn).sSht = BarPrj(0).sSht
                    BarPrj(nn).sName = "Prj Lot" & Str(nn + 1).ToString.Trim
                    BarPrj(nn).LineType = BarPrj(0).LineType
                    BarPrj(nn).LineWeight = BarPrj(0).LineWeight
                    BarPrj(nn).LineColor = BarPrj(0).LineColor
                    BarPrj(nn).PointType = BarPrj(0).PointType
                    BarPrj(nn).PointSize = BarPrj(0).PointSize
                    BarPrj(nn).PointColorForeground = BarPrj(0).PointColorForeground
                    BarPrj(nn).PointColorBackground = BarPrj(0).PointColorBackground
                    BarPrj(nn).bEnable = BarPrj(0).bEnable
                    BarPrj(nn).bShow = BarPrj(0).bShow
                    BarPrj(nn).IncludeInLegend = False
                Next
            End If

            ' Log options start disabled here; CreateGraph turns the log enable flags on after
            ' this call.
            With GraphOptions
                .bChartTitle = True
                .bEqn = False
                .bLegend = False
                .bRsq = False
                .bXAxisTitle = True
                .bYAxisTitle = True
                .bXlogEnable = False
                .bYlogEnable = False
                .bLogLinearEnable = False
                .bXlog = False
                .bYlog = False
                .bLogLinear = False
                .bDataRange = False
                .bShowGridLines = True
                .bShowGridMinor = True
                .bShowSeriesDat = False
                .bShowSeriesCrv = False
                .bShowSeriesPrj = False
                .bShowSeriesPrp = False
                ' Chr(182) markers in series names become vbCr, giving multi-line names in the
                ' options.
                .sSeriesDatName = Replace(DatHst.sName.Trim, Chr(182), vbCr)
                .sSeriesCrvName = Replace(CrvSrs.sName.Trim, Chr(182), vbCr)
                .sSeriesPrjName = Replace(CrvPrj.sName.Trim, Chr(182), vbCr)
                .sSeriesPrpName = Replace(KtrPrj.sName.Trim, Chr(182), vbCr)
                .sSeriesHistBarsName = Replace(BarHst(0).sName.Trim, Chr(182), vbCr)
                ' Without projection bars a fixed name is still supplied, so the option always has
                ' text.
                If BarPrj.Length > 0 Then
                    .sSeriesProjBarsName = BarPrj(0).sName
                Else
                    .sSeriesProjBarsName = "Lot (proj'n)"
                End If

            End With

            Return True


        Catch ex As Exception
            Dim sEm As String = ex.Message
            Dim ErrNum As Integer = Err.Number
            Display_Error(sEm, ErrNum, "SetInitialValues")

            Err.Number = ErrNum
            Return False
        End Try
    End Function

#End Region

#Region "CleanOutCarriageCtrls, GraphControlsShowSet_ct, GraphingControlsHidden_prb, GraphNorm "
    ''' <summary>
    ''' Removes tabs and collapses each line break to one sIn marker. CRLF and LF-CR pairs are
    ''' collapsed to CR before lone LF and CR are replaced, so one break never yields two markers.
    ''' Example: "Unit"+vbCrLf+"Cost"+vbTab with sIn=Chr(182) gives "Unit¶Cost". An empty string
    ''' comes back unchanged, and any exception returns the text as far as it got.
    ''' </summary>
    Public Function sCleanOutCarriageCtrls(ByRef sS As String, ByRef sIn As String) As String
        Dim sT As String = sS
        Try
            If sS.Length = 0 Then Return sT

            sT = Replace(sT, vbTab, "")
            sT = Replace(sT, vbCrLf, vbCr)
            sT = Replace(sT, vbLf & vbCr, vbCr)
            sT = Replace(sT, vbLf, sIn)
            sT = Replace(sT, vbCr, sIn)
            Return sT
        Catch
            Return sT
        End Try
    End Function

#End Region

End Module
