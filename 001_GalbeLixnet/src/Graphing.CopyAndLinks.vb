' Copies the host workbook's graph worksheet into an Excel destination chosen by sWBPrintToXL,
' which is either a brand-new workbook or a named open one. In the destination it breaks links
' back to the host, resizes the columns and renames the copy. It then records the current
' GraphOptions as the point that reset returns to. The smaller routines copy the rendered graph
' image to the clipboard, stop the user from unchecking a series when the chart has fewer than
' two, and drag the "EqnRsq" shape. The structures hold equations, points, series and graph option
' settings used elsewhere in the module.
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel

Partial Module Graphing

    Friend Sub CopyXLGraph()
        Try
            Dim WbTo As Workbook
            ' Each guard exits silently with nothing copied: hidden controls, no destination name,
            ' no Excel instance, or no host workbook reference.
            If bGraphingControlsHidden Then Exit Sub
            If String.IsNullOrEmpty(sWBPrintToXL) Then Exit Sub
            If MyExcel Is Nothing Then Exit Sub
            If GrfHost.WkBk Is Nothing Then Exit Sub

            ' The host reference can be set while Excel has no open workbooks. In that case a
            ' fresh host workbook and sheet are created and the graph is rebuilt, so that there is
            ' something to copy.
            If MyExcel.Workbooks.Count < 1 Then
                GrfHost.WkBk = MyExcel.Workbooks.Add(Missing.Value)
                GrfHost.sWkBk = GrfHost.WkBk.Name
                GrfHost.WkSht = GrfHost.WkBk.Sheets.Add(Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                GrfHost.sWkSht = GrfHost.WkSht.Name
                CreateGraph()
            End If
            If sWBPrintToXL = "(new workbook)" Then
                With MyExcel
                    ' SheetsInNewWorkbook is forced to 1 for the copy and restored afterwards, so
                    ' the user's Excel setting survives.
                    Dim SheetsInNewWorkbookTmp As Integer = .SheetsInNewWorkbook
                    .SheetsInNewWorkbook = 1
                    ' When Excel is minimized, the application is hidden during the copy and shown
                    ' again once it is done.
                    If .WindowState = XlWindowState.xlMinimized Then
                        .Visible = False
                        GrfHost.WkSht.Copy(Missing.Value, Missing.Value)
                        .Visible = True
                    Else
                        GrfHost.WkSht.Copy(Missing.Value, Missing.Value)
                    End If
                    .SheetsInNewWorkbook = SheetsInNewWorkbookTmp

                    ' The new workbook is taken to be the last one in the Workbooks collection.
                    WbTo = .Workbooks(.Workbooks.Count)
                    .Windows(WbTo.Name).WindowState = XlWindowState.xlMinimized
                    EZQforms.Main.BringToFront()
                    ' The host workbook's window is hidden so that only the new copy remains in
                    ' view.
                    .Windows(GrfHost.WkBk.Name).Visible = False
                End With
            Else
                WbTo = MyExcel.Workbooks(sWBPrintToXL)
                With WbTo
                    If bWorkSheetExists(.Name, sWSPrintToXL, MyExcel) Then
                        'Order is important here, order is insertion point
                        If .Worksheets.Count = 1 Then
                            ' Excel will not delete a workbook's only sheet, so a temporary sheet
                            ' is added first. With one sheet the sequence is: add the temporary
                            ' sheet, delete the named sheet, copy before the last sheet (the
                            ' temporary one), then delete that last sheet. This leaves the copy as
                            ' the only and last sheet.
                            .Worksheets.Add()
                            ' Turning off DisplayAlerts suppresses Excel's delete confirmation. It
                            ' is turned back on right after, but only if nothing in between
                            ' throws.
                            MyExcel.DisplayAlerts = False
                            .Worksheets(sWSPrintToXL).Delete
                            GrfHost.WkSht.Copy(.Worksheets(.Worksheets.Count))
                            .Worksheets(.Worksheets.Count).Delete
                            MyExcel.DisplayAlerts = True
                        Else
                            MyExcel.DisplayAlerts = False
                            .Worksheets(sWSPrintToXL).Delete
                            MyExcel.DisplayAlerts = True
                            ' Placing the copy after the last sheet means the copy is always the
                            ' final worksheet. The link clearing, formatting and renaming below
                            ' all depend on that.
                            GrfHost.WkSht.Copy(After:=.Worksheets(.Worksheets.Count))
                        End If
                    Else
                        GrfHost.WkSht.Copy(After:=.Worksheets(.Worksheets.Count))
                    End If
                End With
            End If
            ' Only links in the destination whose source is the host workbook are broken. Links to
            ' other workbooks stay in place.
            ClearWBLinks(WbTo, GrfHost.WkBk)
            With WbTo
                ' The copied sheet is the last worksheet in every branch above.
                ProtectSheet(.Worksheets(.Worksheets.Count))
                .Worksheets(.Worksheets.Count).Visible = XlSheetVisibility.xlSheetVisible
            End With

            ' The options in effect at copy time become the reset target, and bCanResetTo marks
            ' the snapshot as usable.
            GraphOptionsRecentSave = GraphOptions
            GraphOptionsRecentSave.bCanResetTo = True
            EZQforms.ImpCrvForm.cmdReset_1.Enabled = False
            SetResetButtons()

            With MyExcel
                ' The "(new worksheet)" placeholder is replaced in the shared variable itself.
                ' Later calls therefore use the default name rather than the placeholder.
                If sWSPrintToXL = "(new worksheet)" Then sWSPrintToXL = EZQforms.XLRouter.sDfltWSname
                WbTo.Worksheets(WbTo.Worksheets.Count).Name = sWSPrintToXL

                ' If Excel is not visible, it is left minimized.
                If Not .Visible Then .WindowState = XlWindowState.xlMinimized
            End With
        Catch ex As Exception
            ' The error is shown, and Err.Number is put back afterwards so callers can still read
            ' it.
            Dim msg As String = ex.Message
            Dim lngErr As Integer = Err.Number
            Display_Error(msg, lngErr, "CopyXLGraph")
            Err.Number = lngErr
        End Try
    End Sub

    ''' <summary>
    ''' LinkSources returns an array of source names, or a non-array when there are no Excel links.
    ''' That is why IsArray gates the loop.
    ''' </summary>
    Friend Sub ClearWBLinks(ByVal InWB As Workbook, Optional ByVal FromWB As Workbook = Nothing)
        Try
            Dim X As Object, Link As String
            ' Without FromWB every Excel link is broken; otherwise only links whose source equals
            ' FromWB.FullName.
            Dim ClearAllExcel As Boolean = IsNothing(FromWB)
            X = InWB.LinkSources(XlLinkType.xlLinkTypeExcelLinks)
            If Not IsArray(X) Then Exit Sub
            ' Have links - break them
            Try
                For Each Link In X
                    If ClearAllExcel Then
                        InWB.BreakLink(Link, XlLinkType.xlLinkTypeExcelLinks)
                    ElseIf Link = FromWB.FullName Then
                        InWB.BreakLink(Link, XlLinkType.xlLinkTypeExcelLinks)
                    End If
                Next
            Catch
            End Try

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim lngErr As Integer = Err.Number
            Display_Error(msg, lngErr, "ClearWBLinks")
            Err.Number = lngErr
        End Try
    End Sub

    Friend Sub chkSeries_CheckedChanged(ByRef chkSeries As System.Windows.Forms.CheckBox, ByRef Series As Series)
        ' This Static flag persists across calls. It blocks the re-entrant event raised when the
        ' handler itself re-checks the box.
        Static bSettingCheck As Boolean
        Try
            If bSettingCheck Then Exit Sub
            ' With fewer than two series on the chart, an uncheck is undone and nothing else
            ' happens. This keeps at least one series shown.
            If chkSeries.CheckState = System.Windows.Forms.CheckState.Unchecked AndAlso CType(oCht.SeriesCollection(), SeriesCollection).Count < 2 Then
                bSettingCheck = True
                chkSeries.CheckState = System.Windows.Forms.CheckState.Checked
                bSettingCheck = False
                Exit Sub
            End If
            SeriesShowHandler(0, Series)
            ' Button states are refreshed only while graph controls are active.
            If bGraphCtrlsOn Then SetButtonsOnChange()
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim lngErr As Integer = Err.Number
            Display_Error(msg, lngErr, "chkSeries_CheckedChanged")
            Err.Number = lngErr
        End Try
    End Sub

    Private Sub ProtectSheet(ByVal Osht As Worksheet)
        ' Columns B through Y are narrowed to 0.05 and A and Z are set to 2. This squeezes the
        ' sheet's cell contents out of sight, with shrink-to-fit applied across A:Z.
        Osht.Range("A:Z").ShrinkToFit = True
        Osht.Range("A:A").ColumnWidth = 2
        Osht.Range("B:Y").ColumnWidth = 0.05
        Osht.Range("Z:Z").ColumnWidth = 2
    End Sub

    Friend Sub CopyGraphToClipBoard()
        Try
            ' The clipboard is cleared first, so it ends up holding only the image from
            ' ImpCrvForm.Image1.
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetImage(EZQforms.ImpCrvForm.Image1.Image)
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim lngErr As Integer = Err.Number
            Display_Error(msg, lngErr, "CopyGraphToClipBoard")
            Err.Number = lngErr
        End Try
    End Sub

    Friend Sub Graph_MouseDownMove(ByRef e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Only left-button events move the shape.
            If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
            For Each sh As Shape In oCht.Shapes
                If sh.Name = "EqnRsq" Then
                    ' The mouse coordinates are assigned unchanged to the shape's Top and Left.
                    ' The chart is then re-rendered into the image so the move becomes visible.
                    oCht.Shapes("EqnRsq").Top = e.Y
                    oCht.Shapes("EqnRsq").Left = e.X
                    XferChartToImage()
                    ' Only the first shape with this name is moved.
                    Exit For
                End If
            Next sh
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim lngErr As Integer = Err.Number
            Display_Error(msg, lngErr, "Graph_MouseDownMove")
            Err.Number = lngErr
        End Try
    End Sub

    Friend Structure Eq
        Friend iType As Integer
        Friend Rsq As Single
        Friend xName As String
        Friend yName As String
        Friend A1, A2, A3, B1, B2, C As Double
    End Structure
    Friend Structure XYdat
        Friend X As Double
        Friend Y As Double
    End Structure
    Private Structure Prj
        Friend X As Double
        Friend y As Double
    End Structure
    Private Structure sColXL_strc
        Friend sData As String
        Friend sCrv As String
        Friend sProj As String 'the projection line for one lot
        Friend sProp As String 'the Prop line for one lot
        Friend sDatRng As String 'upper and lower range curves
        Friend sDatBar As String 'one lots +/- values
        Friend sProjBar As String 'one lots +/- values for the projection region
    End Structure
    Private Structure CurveSegmenterConstants
        Friend XInc As Double
        Friend EpsInc As Double
        Friend EpsX As Double
        Friend YScalar As Double
        Friend XScalar As Double
        Friend EpsGap As Double
    End Structure
    Private Structure GrfMinMax
        Friend MinLotBgn As Double
        Friend MinLotEnd As Double
        Friend MaxLotEnd As Double
        Friend MaxDataLotEnd As Double
        Friend MinLotVal As Double
        Friend MaxLotVal As Double

    End Structure

    ''' <summary>
    ''' bCanResetTo is set when a copy of these options is stored as GraphOptionsRecentSave in
    ''' CopyXLGraph.
    ''' </summary>
    Friend Structure GraphOpts
        Friend bCanResetTo As Boolean

        Friend bChartTitle, bLegend, bXAxisTitle, bYAxisTitle, bEqn, bRsq As Boolean
        Friend bXlogEnable, bYlogEnable, bLogLinearEnable As Boolean
        Friend bXlog, bYlog, bLogLinear As Boolean
        Friend bDataRange As Boolean
        Friend bShowGridLines, bShowGridMinor As Boolean
        Friend bShowSeriesDat, bShowSeriesCrv, bShowSeriesPrj, bShowSeriesPrp As Boolean
        Friend bShowHistSeriesBars, bShowProjSeriesBars As Boolean
        Friend sSeriesDatName, sSeriesCrvName, sSeriesPrjName, sSeriesPrpName As String
        Friend sSeriesHistBarsName, sSeriesProjBarsName As String
        Friend sTitle, sXAxisTitle, sYAxisTitle As String
        Friend dGXLo, dGXHi, dGYLo, dGYHi As Double
        Friend dXLo, dXHi, dYLo, dYHi As Double
        Friend dXLoSav, dXHiSav, dYLoSav, dYHiSav As Double
        Friend MajorUnitX, MinorUnitX, MajorUnitY, MinorUnitY As Double
        Friend MajorUnitXSav, MinorUnitXSav, MajorUnitYSav, MinorUnitYSav As Double
    End Structure
    Friend Structure Series
        Friend n As Integer
        Friend sWkb, sSht As String
        Friend sName, sRY, sRX As String
        Friend MinXVal, MaxXVal, MinYVal, MaxYVal As Double
        Friend LineType As Integer
        Friend LineColor As Long
        Friend LineWeight As Integer
        Friend PointType, PointSize As Integer
        Friend PointColorForeground, PointColorBackground As Long 'setpoint color
        Friend bEnable, bShow As Boolean
        Friend IncludeInLegend As Boolean
    End Structure
End Module
