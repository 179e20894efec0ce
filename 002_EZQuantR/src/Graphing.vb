' Builds the regression graph as an XY scatter chart on a host Excel worksheet and shows it in the
' current regression form's picture box. ChooseGraph picks which included independent variable to
' plot, either directly or through a modal chooser. Graph_Build finds the host workbook and sheet.
' bCreateGraph resets the five series descriptors and GraphOptions through SetInitialValues, loads
' the history series, and formats the chart and axes. It then scales both axes from the data
' extremes, adds the optional curve, projection and proposal series, and copies the chart into the
' image. Module-level flags and GraphOpts snapshots carry the graph state between these calls and
' the option and reset buttons.
Option Explicit On
Option Infer Off

Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic

Partial Module Graphing
#Region "GLOBAL VARIABLES"
    ''' <summary>
    ''' The current Regress_form's Image1; each new Regress_form sets it.
    ''' </summary>
    Friend PicBox_Graph As PictureBox    '4.0.6.05
    Friend bGraphCtrlsOn As Boolean
    ''' <summary>
    ''' Declared WithEvents so Excel application events can be handled here; bCreateGraph points it
    ''' at MyExcel before adding the chart.
    ''' </summary>
    Private WithEvents GrfXL As Excel.Application
    ''' <summary>
    ''' Series descriptors for history data, projection, proposal, fitted curve and data range;
    ''' SetInitialValues sets their workbook, sheet, names and styles before each new chart.
    ''' </summary>
    Friend DatHst As Series, CrvPrj As Series, KtrPrj As Series, CrvSrs As Series, DatRng As Series
    Private sColXL As sColXL_strc
    Friend GraphOptions As GraphOpts
    ''' <summary>
    ''' Snapshots used for resetting; bCreateGraph marks the original as resettable and the recent
    ''' save as not, after each new chart.
    ''' </summary>
    Private GraphOptionsOriginal, GraphOptionsRecentSave As GraphOpts
    Friend Eqn As Eq
    Friend sXVarName As String, sYVarName As String, sGraphTitle As String
    Friend HstGrf() As XYdat
    ''' <summary>
    ''' Projection and proposal points; bCreateGraph treats each as showable only when it holds more
    ''' than one element.
    ''' </summary>
    Private PrjGrf() As XYdat, PrpGrf() As XYdat
    ''' <summary>
    ''' User toggles; a series is drawn only when its toggle and the matching bCanShow flag below
    ''' are both true.
    ''' </summary>
    Friend bShowCrv As Boolean, bShowProj As Boolean, bShowProp As Boolean
    Public bCrossAtMinScale As Boolean
    '
    Private bCanShowCrv As Boolean, bCanShowProj As Boolean, bCanShowProp As Boolean
    Private vCrvX() As Double, vCrv(,) As Double
    Private bXferChartToImage As Boolean, bGraphSave As Boolean
    ''' <summary>
    ''' The Pct values are the lower and upper padding handed to bScaleAxis_Handler with each axis's
    ''' extremes.
    ''' </summary>
    Private xPctLo As Single, xPctHi As Single, yPctLo As Single, yPctHi As Single, bGraphingControlsHidden As Boolean, nIncPref As Integer
#End Region

    ''' <summary>
    ''' Opens a fresh, non-modal options form kept on top and disables the calling form; the wait
    ''' cursor is restored in Finally even if showing fails.
    ''' </summary>
    Friend Sub ShowGraphOptions(ByRef CallingForm As Form)
        Try
            CallingForm.Cursor = Cursors.WaitCursor                                         '4.0.6.06
            EZQforms.GraphOptions = New GraphOptions_form
            EZQforms.GraphOptions.Show()
            PositionGraphOptions(EZQforms.GraphOptions)     '4.1.3.41
            EZQforms.GraphOptions.TopMost = True
            DisablePredecessorForm(CallingForm)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ShowGraphOptions")
        Finally
            CallingForm.Cursor = Cursors.Default                                            '4.0.6.06
        End Try
    End Sub
    ''' <summary>
    ''' Returns True with ID set to the chosen variable index and SEq set to its two-variable
    ''' equation text, or False if the user made no choice or an error occurred.
    ''' </summary>
    Friend Function ChooseGraph(ByRef ID As Integer, ByRef SEq As String) As Boolean
        Try
            Dim i As Integer, j As Integer, n As Integer
            n = 0
            With RegStats
                ' When these conditions hold, no dialog is needed: the first included variable
                ' from index 1 upward is taken and the function returns at once.
                If .iInc = 1 Or (.iInc = 2 And Vbl(iPtr(0)).bInc) Then
                    For i = 1 To iVarNum - 1
                        If Vbl(iPtr(i)).bInc Then
                            n = n + 1
                            ID = i
                            SEq = BuildEqn_2D(i)
                            Exit For
                        End If
                    Next i
                    ChooseGraph = True
                    Exit Function
                End If
            End With
            With EZQforms
                .ChooseGraph = New ChooseGraph_form
                With .ChooseGraph
                    j = 0
                    ' Fills the option buttons in order with each included variable's equation
                    ' text and keeps its index in Tag; a sixth or later included variable gets no
                    ' button.
                    For i = 1 To iVarNum - 1
                        If Vbl(iPtr(i)).bInc Then
                            j = j + 1
                            Select Case j
                                Case 1
                                    .optGraph_0.Text = BuildEqn_2D(i)
                                    .optGraph_0.Tag = i
                                Case 2
                                    .optGraph_1.Text = BuildEqn_2D(i)
                                    .optGraph_1.Tag = i
                                Case 3
                                    .optGraph_2.Text = BuildEqn_2D(i)
                                    .optGraph_2.Tag = i
                                Case 4
                                    .optGraph_3.Text = BuildEqn_2D(i)
                                    .optGraph_3.Tag = i
                                Case 5
                                    .optGraph_4.Text = BuildEqn_2D(i)
                                    .optGraph_4.Tag = i
                            End Select
                        End If
                    Next i
                    ' Hides the buttons left over after the last filled one, e.g. with j = 2 the
                    ' buttons for slots 3 to 5 are hidden.
                    For i = j + 1 To 5
                        Select Case i
                            Case 1
                                .optGraph_0.Visible = False
                                .optGraph_0.Location = .optGraph_0.Location
                            Case 2
                                .optGraph_1.Visible = False
                                .optGraph_1.Location = .optGraph_0.Location
                            Case 3
                                .optGraph_2.Visible = False
                                .optGraph_2.Location = .optGraph_0.Location
                            Case 4
                                .optGraph_3.Visible = False
                                .optGraph_3.Location = .optGraph_0.Location
                            Case 5
                                .optGraph_4.Visible = False
                                .optGraph_4.Location = .optGraph_0.Location
                        End Select
                    Next i
                    ' Sizes the form to end 55 pixels below the table layout so the hidden buttons
                    ' leave no empty space.
                    .Height = .TableLayoutPanel1.Location.Y + .TableLayoutPanel1.Height + 55    ' 4.1.7.07 + 4.1.7.01  '
                    DisablePredecessorForm(EZQforms.RegressForm)

                    ' The chooser returns its answer in the form's Tag as "index,equation"; an
                    ' empty Tag means nothing was chosen.
                    .ShowDialog()
                    If .Tag = String.Empty Then : Return False : End If             '4.0.6.05
                    Dim ss() As String = .Tag.Split(",")
                    ID = CInt(Val(ss(0)))
                    SEq = ss(1)
                End With
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ChooseGraph")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets up the graph only if the host workbook and sheet are found into GrfHost; otherwise
    ''' returns False without touching Excel, and the main form's cursor is reset in every case.
    ''' </summary>
    Friend Function Graph_Build(ByRef sGraphEq As String) As Boolean
        Dim rv As Boolean = False
        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor                                         '4.0.6.06
            If GetGraphHostWkBk_WkSht(GrfHost) Then
                Return bSetUpGraphXL(sGraphEq)
            Else
                Return rv
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Graph_Build")
            Return False
        Finally
            EZQforms.Main.Cursor = Cursors.Default                                            '4.0.6.06
        End Try
    End Function

    ''' <summary>
    ''' Returns False if any stage fails, leaving the reset buttons and saved options as they were.
    ''' </summary>
    Friend Function bCreateGraph() As Boolean
        Dim i As Integer
        Dim XHi As Double, XLo As Double, YHi As Double, YLo As Double
        'CHECK "HstGrf()" -- ADD/DROP HISTORY ALTERS EQ
        i = HstGrf.Length - 1 : If i < 2 Then : Return False : End If '4.1.1.00  '4.1.2.07-had been i for "=1"??  Changed to 2
        i = 0
        i = Eqn.iType
        ' Only equation types 1 to 3 allow a fitted curve.
        bCanShowCrv = (i >= 1 And i <= 3)
        ' A missing or one-element array gives i = 0, so the series cannot be shown.
        i = 0 : If Not (PrjGrf Is Nothing) Then : i = PrjGrf.Length - 1 : End If : bCanShowProj = (i > 0)
        i = 0 : If Not (PrpGrf Is Nothing) Then : i = PrpGrf.Length - 1 : End If : bCanShowProp = (i > 0)
        SetGraphingValues_general(EZQforms.RegressForm)
        Try
            'SET THE "MyExcel.Selection" TO A WORKSHEET RANGE --OTHERWISE ERRORS
            If Not IsNothing(MyExcel.Selection) Then                        '2.50.14
                Dim oObj As Object = MyExcel.Selection                      '2.50.14
                If TypeName(oObj).ToLower <> "range" Then                    '4.1.7.01  '4.1.7.04
                    Do
                        If TypeName(oObj).ToLower.IndexOf("chart") >= 0 Then    '4.1.7.01
                            DirectCast(MyExcel.ActiveWorkbook.ActiveSheet, Excel.Worksheet).Range("A1").Select()
                            Exit Do                                             '4.1.7.01
                        End If                                                  '4.1.7.01
                        oObj = oObj.parent                      '2.50.14   '4.1.7.01
                    Loop While TypeName(oObj).ToLower <> "application"  '4.0.7.01 & 4.1.7.01
                End If                                                      '2.50.14
            End If                                                          '2.50.14
            '
            GrfXL = MyExcel
            ' The new chart object sits at the sheet's top-left corner with the picture box's
            ' width and height, so the copied image fits the box; the legend starts hidden.
            GrfHost.Chart = _
                DirectCast(GrfHost.WkSht.ChartObjects, Excel.ChartObjects).Add( _
                    0.0, 0.0, PicBox_Graph.Width, PicBox_Graph.Height).Chart : GrfHost.Chart.HasLegend = False

            GrfHost.Chart.ChartType = Excel.XlChartType.xlXYScatter
            ' The chart just added is taken as the last item of the sheet's ChartObjects.
            GrfHost.WkSht.ChartObjects(GrfHost.WkSht.ChartObjects.Count).Placement = _
                Excel.XlPlacement.xlMove
            '
            If Not SetInitialValues() Then : Return False : End If
            '
            'GET "HstGrf()" TO WORKSHEET AND FORMAT IT
            If Not bGetHistorySeries_Dat() Then : Return False : End If   '4.1.1.00
            '
            'OVERWRITE ALL CARRIAGE CONTROLS
            With GraphOptions
                ' Line breaks in the titles become the Chr(&HB6) marker so each title stays on one
                ' line in the options.
                .sTitle = sCleanOutCarriageCtrls(sGraphTitle, Chr(&HB6))
                .sYAxisTitle = sCleanOutCarriageCtrls(sYVarName, Chr(&HB6))
                .sXAxisTitle = sCleanOutCarriageCtrls(sXVarName, Chr(&HB6))
                '
                .bXlogEnable = Eqn.iType = 3
                .bYlogEnable = (Eqn.iType = 2 Or Eqn.iType = 3)
                .bLogLinearEnable = (.bXlogEnable Or .bYlogEnable)
            End With
            '
            With GrfHost.Chart
                ChartTitleHandler()
                LegendHandler()
                '
                .ChartArea.Interior.Color = EZQ_Color.Graph_Back                    '4.1.3.30
                .ChartArea.Border.LineStyle = Excel.XlLineStyle.xlContinuous        '4.1.3.30
                .ChartArea.Border.Weight = Excel.XlBorderWeight.xlThin              '4.1.3.30
                .ChartArea.Border.Color = EZQ_Color.Gridline                        '4.1.3.30
                '
                .PlotArea.Interior.Color = EZQ_Color.Graph_Back                     '4.1.3.30
                '
                Dim xAXScat As Excel.Axis = DirectCast(DirectCast(.Axes( _
                               Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), _
                            Excel.Axis), Excel.Axis)
                Dim yAXSval As Excel.Axis = DirectCast(DirectCast(.Axes( _
                               Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), _
                            Excel.Axis), Excel.Axis)
                With yAXSval
                    YAxisTitleHandler()
                    .HasMajorGridlines = GraphOptions.bShowGridLines
                    .HasMinorGridlines = GraphOptions.bShowGridMinor
                    .MajorTickMark = Excel.XlTickMark.xlTickMarkCross
                    .MinorTickMark = Excel.XlTickMark.xlTickMarkOutside
                    .TickLabels.Font.Name = "Arial"
                    .TickLabels.Font.Size = 14
                End With
                With xAXScat
                    XAxisTitleHandler()
                    .HasMajorGridlines = GraphOptions.bShowGridLines
                    .HasMinorGridlines = GraphOptions.bShowGridMinor
                    .MajorTickMark = Excel.XlTickMark.xlTickMarkCross
                    .MinorTickMark = Excel.XlTickMark.xlTickMarkOutside
                    .TickLabels.Font.Name = "Arial"
                    .TickLabels.Font.Size = 14
                End With
                '
                'GET "DatRng()" EXTREMES
                With DatHst
                    ' The history series gives the starting extremes; the projection and proposal
                    ' builders receive these four values, and whatever they hold afterward is
                    ' stored in GraphOptions and used to scale both axes.
                    YHi = .MaxYVal : YLo = .MinYVal : XHi = .MaxXVal : XLo = .MinXVal
                End With
                '
                If bCanShowProj And bShowProj Then
                    If Not bGetSeries_Proj(XLo, XHi, YLo, YHi) Then : Return False : End If
                    ' Proposal points are only considered when projections are shown as well.
                    If bCanShowProp And bShowProp Then
                        If Not bGetSeries_Prop(XLo, XHi, YLo, YHi) Then : Return False : End If
                    End If
                End If
                With GraphOptions
                    .dGXHi = XHi : .dGXLo = XLo : .dGYHi = YHi : .dGYLo = YLo
                End With
                'IF RECALC'ing GRAPH, CHART'S "MIN/MAX" VALUES MUST BE RESET
                '
                If bScaleAxis_Handler(yAXSval, Excel.XlAxisType.xlValue, _
                            yPctLo, yPctHi, YHi, YLo) Then
                Else
                    Return False
                End If
                If bScaleAxis_Handler(xAXScat, Excel.XlAxisType.xlCategory, _
                            xPctLo, xPctHi, XHi, XLo) Then
                Else
                    Return False
                End If
                ' With both curve and projection showing, the legend and the data-range series are
                ' forced on.
                If bCanShowCrv And bShowCrv Then
                    If Not bGenerateSeries_Crv() Then : Return False : End If
                    '4.1.3.39
                    If bCanShowProj And bShowProj Then
                        GraphOptions.bLegend = True : LegendHandler()
                        GraphOptions.bDataRange = True : ShowDataRange()
                    End If
                End If
                ' The chart is copied to the image before autoscaled fonts are turned off and the
                ' copy is resized.
                XferChartToImage()
                PicBox_Graph.Visible = True         '4.0.6.01  '2.42.124  'PIC.BOX MADE VISIBLE AGAIN
                .ChartArea.AutoScaleFont = False
                ResizeCopyChart()
                '
                With xAXScat
                    ' Scales and units are read back from the axes after Excel has applied them,
                    ' and each value is also kept in its Sav field as the reset target.
                    GraphOptions.dXLo = .MinimumScale : GraphOptions.dXHi = .MaximumScale
                    GraphOptions.dXLoSav = GraphOptions.dXLo : GraphOptions.dXHiSav = GraphOptions.dXHi
                    GraphOptions.MajorUnitX = .MajorUnit : GraphOptions.MinorUnitX = .MinorUnit
                    GraphOptions.MajorUnitXSav = GraphOptions.MajorUnitX : GraphOptions.MinorUnitXSav = GraphOptions.MinorUnitX
                End With
                '
                With yAXSval
                    GraphOptions.dYLo = .MinimumScale : GraphOptions.dYHi = .MaximumScale
                    GraphOptions.dYLoSav = GraphOptions.dYLo : GraphOptions.dYHiSav = GraphOptions.dYHi
                    GraphOptions.MajorUnitY = .MajorUnit : GraphOptions.MinorUnitY = .MinorUnit
                    GraphOptions.MajorUnitYSav = GraphOptions.MajorUnitY : GraphOptions.MinorUnitYSav = GraphOptions.MinorUnitY
                End With
                '
            End With
            ' The finished options become the reset target for this graph; a new graph has no
            ' recent save to return to.
            GraphOptionsOriginal = GraphOptions : GraphOptionsOriginal.bCanResetTo = True
            GraphOptionsRecentSave.bCanResetTo = False
            With EZQforms.RegressForm   '4.0.7.01 & 4.0.7.02  '4.1.3.34  underline FOR SHORT.CUTS
                .Panel1a.Visible = True
                .cmdOptions.Visible = True                          '4.0.6.05
                ' Both reset buttons start disabled, and SetResetButtons then sets them from the
                ' snapshots marked above.
                .cmdReset_0.Enabled = False : .cmdReset_1.Enabled = False
                SetResetButtons()                                   ' 4.1.4.3
            End With
            ' A new graph starts as not saved.
            bGraphSave = False              '4.1.2.0
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bCreateGraph")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Puts all five series on the host workbook and sheet, gives them display names, line and
    ''' point styles and show flags, then sets GraphOptions to its defaults for a new chart; returns
    ''' False only if an assignment throws.
    ''' </summary>
    Private Function SetInitialValues() As Boolean
        Try
            '
            'INITIALIZE 'WKBK'
            DatHst.sWkb = GrfHost.sWkBk                                                  'ADDED 2.40.116
            CrvPrj.sWkb = GrfHost.sWkBk
            KtrPrj.sWkb = GrfHost.sWkBk
            CrvSrs.sWkb = GrfHost.sWkBk
            DatRng.sWkb = GrfHost.sWkBk
            'INITIALIZE 'SHT'
            DatHst.sSht = GrfHost.WkSht.Name                                                  'ADDED 2.40.116
            CrvPrj.sSht = GrfHost.WkSht.Name
            KtrPrj.sSht = GrfHost.WkSht.Name
            CrvSrs.sSht = GrfHost.WkSht.Name
            DatRng.sSht = GrfHost.WkSht.Name
            'INITIALIZE 'NAME'
            DatHst.sName = "Data"
            CrvPrj.sName = "Proj'n"
            KtrPrj.sName = "Prop'd"
            CrvSrs.sName = "Curve"
            ' The vbCr makes the data-range label print on two lines.
            DatRng.sName = "Data" & vbCr & "Range"
            'INITIALIZE 'LINETYPE' & 'LINEWEIGHT' & 'LINECOLOR'
            DatHst.LineType = -4142                                                                 'ADDED l.c. 2.10.77
            CrvPrj.LineType = -4142
            KtrPrj.LineType = -4142
            CrvSrs.LineType = 1
            DatRng.LineType = -4115
            DatHst.LineWeight = -4142                                                                 'ADDED l.c. 2.10.77
            CrvPrj.LineWeight = -4142
            KtrPrj.LineWeight = -4142
            CrvSrs.LineWeight = 2                                                                   '2.42.123
            DatRng.LineWeight = 2                                                                 '2.42.123
            ' Colors go through ToOle because Excel's interop takes OLE color values rather than
            ' .NET Color structures.
            DatHst.LineColor = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)
            CrvPrj.LineColor = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)
            KtrPrj.LineColor = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)
            CrvSrs.LineColor = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)
            DatRng.LineColor = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Blue)
            'INITIALIZE 'POINTTYPE' & 'POINTSIZE' & 'POINTCOLOR'
            DatHst.PointType = 8
            CrvPrj.PointType = 1
            KtrPrj.PointType = 2
            CrvSrs.PointType = -4142                                                                 'ADDED l.c. 2.10.77 'MATCH THE OTHERS ABOVE
            DatRng.PointType = -4142                                                                 'ADDED l.c. 2.10.77 'MATCH THE OTHERS ABOVE
            DatHst.PointSize = 4
            CrvPrj.PointSize = 4
            KtrPrj.PointSize = 4
            CrvSrs.PointSize = -4142
            DatRng.PointSize = -4142
            '4.1.3.36   '4.1.7.07
            DatHst.PointColorForeground = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)    'ORIGINALLY &H0
            CrvPrj.PointColorForeground = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Red)    'ORIGINALLY &HFF, ie RED
            KtrPrj.PointColorForeground = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Green)    'ADDED 10.80
            CrvSrs.PointColorForeground = -4142
            DatRng.PointColorForeground = -4142
            '
            DatHst.PointColorBackground = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Black)    'ORIGINALLY &H0
            CrvPrj.PointColorBackground = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Red)    'ORIGINALLY &HFF, ie RED
            ' The proposal marker uses its foreground green for the fill too.
            KtrPrj.PointColorBackground = KtrPrj.PointColorForeground  'ADDED 10.80
            CrvSrs.PointColorBackground = -4142
            DatRng.PointColorBackground = -4142
            '4.1.3.36 END
            '
            'INITIALIZE 'bENABLE' & 'bSHOW'
            DatHst.bEnable = False : DatHst.bShow = False                            'ADDED 2.43.148   '4.0.6.01
            CrvPrj.bEnable = False : CrvPrj.bShow = False                            'ADDED 2.43.148   '4.0.6.01
            KtrPrj.bEnable = False : KtrPrj.bShow = False                            'ADDED 2.43.148   '4.0.6.01
            CrvSrs.bEnable = False : CrvSrs.bShow = False                            'ADDED 2.43.148   '4.0.6.01
            DatRng.bEnable = True : DatRng.bShow = False                             'ADDED 2.43.148   '4.0.6.01
            '
            'INITIALIZE 'GraphOptions'
            With GraphOptions
                .bChartTitle = True         'ENABLED 4.0.3.10
                .bEqn = False
                .bLegend = False
                .bRsq = False
                .bXAxisTitle = True
                .bYAxisTitle = True
                '
                .bXlogEnable = False : .bYlogEnable = False : .bLogLinearEnable = False
                .bXlog = False : .bYlog = False : .bLogLinear = False
                .bDataRange = False
                .bShowGridLines = True : .bShowGridMinor = True
                '
                .bShowSeriesDat = False
                .bShowSeriesCrv = False
                .bShowSeriesPrj = False
                .bShowSeriesPrp = False
                '
                .sSeriesDatName = Replace(Trim(DatHst.sName), Chr(&HB6), vbCr)
                .sSeriesCrvName = Replace(Trim(CrvSrs.sName), Chr(&HB6), vbCr)
                .sSeriesPrjName = Replace(Trim(CrvPrj.sName), Chr(&HB6), vbCr)
                .sSeriesPrpName = Replace(Trim(KtrPrj.sName), Chr(&HB6), vbCr)
                'SEE "bGetHistorySeries_Dat" FOR OTHER SETTINGS
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetInitialValues")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns sS with tabs removed and every line break replaced by sIn; an empty string comes
    ''' back unchanged, and a Nothing input makes Length throw, so the Catch returns Nothing.
    ''' </summary>
    Public Function sCleanOutCarriageCtrls(ByRef sS As String, ByRef sIn As String) As String             '4.1.3.25  '4.1.3.27
        Dim sSout As String = sS                                                                        '4.1.3.25  '4.1.3.27
        Try                                                      '4.1.3.25
            If sS.Length = 0 Then : Return sSout : End If                                               '4.1.3.25  '4.1.3.27
            sSout = Replace(sSout, Chr(&H9), "")                                                        '4.1.3.29
            ' CRLF and LFCR pairs are first reduced to one CR so that a single line break yields
            ' one sIn, not two.
            sSout = Replace(sSout, Chr(&HD) & Chr(&HA), Chr(&HD))                                       '4.1.3.27
            sSout = Replace(sSout, Chr(&HA) & Chr(&HD), Chr(&HD))                                       '4.1.3.27
            ' Lone LF and CR left over are replaced too, e.g. "A" & CRLF & "B" & LF & "C" becomes
            ' "A" & sIn & "B" & sIn & "C".
            sSout = Replace(sSout, Chr(&HA), sIn)      '4.1.3.27    '4.1.3.37
            sSout = Replace(sSout, Chr(&HD), sIn)      '4.1.3.27    '4.1.3.37
            Return sSout                                                                                '4.1.3.25  '4.1.3.27
        Catch
            Return sSout                                                                                '4.1.3.25  '4.1.3.27
        End Try
    End Function
End Module
