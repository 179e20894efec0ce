' Builds and maintains an Excel-hosted regression graph. It prepares a hidden host workbook and
' sheet, fills point arrays with observed and projected values (optionally adjusted for the other
' regression variables), writes an equation and R² textbox onto the chart, and copies the finished
' sheet to a chosen workbook. The routines share module-level state such as GrfHost, Eqn,
' GraphOptions, HstGrf, PrjGrf, PrpGrf and dGrafProjSav. bSetUpGraphXL fills Eqn, and ShowEqnRsq
' later reads it. CopyXLGraph does nothing until GrfHost holds a workbook.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.CalcEngine
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Reflection
Imports EZQ_Common.modEZQ
Imports EZQ_Common
Imports System.Runtime.InteropServices

Partial Module Graphing

#Region "Classes"

#End Region

    ''' <summary>
    ''' Builds the label text from Eqn, then formats parts of it in one chart textbox named
    ''' "EqnRsq", reusing that textbox if it exists. iD also accepts 3, which stores both checkbox
    ''' states. iType 1 gives "y = A + bX", 2 gives "y = A(bX)", and 3 gives "y = AXb" with b
    ''' superscripted; any other type suppresses the equation.
    ''' </summary>
    Friend Sub ShowEqnRsq(ByRef iType As Integer, ByRef iD As Integer)
        'iD: 0 = neither, 1 = A, b, 2 = Rsq
        Const sRsqLoc As String = "EqnRsq"
        Dim sEqn As String = String.Empty
        Dim iExp As Integer
        Dim ii As Integer
        Dim iR As Integer
        Dim efound As Boolean = False
        Dim shp As Excel.Shape
        Dim cht As Excel.Chart
        Try
            If IsNothing(GrfHost.Chart) Then Return
            Dim bShowEq As Boolean
            Dim bShowRsq As Boolean
            If FormExists(EZQforms.GraphOptions) Then
                bShowEq = (EZQforms.GraphOptions.chkEqn.CheckState = CheckState.Checked)
                bShowRsq = (EZQforms.GraphOptions.chkRsq.CheckState = CheckState.Checked)
                ' When the options form is open, its checkboxes decide what is shown, and only the
                ' flags chosen by iD are saved back to GraphOptions. Otherwise the saved flags are
                ' used.
                If iD = 1 Or iD = 3 Then
                    GraphOptions.bEqn = bShowEq
                End If
                If iD = 2 Or iD = 3 Then
                    GraphOptions.bRsq = bShowRsq
                End If
            Else
                bShowEq = GraphOptions.bEqn
                bShowRsq = GraphOptions.bRsq
            End If
            cht = GrfHost.Chart
            ' An existing textbox is reused. If neither item is to be shown, it is deleted and the
            ' routine ends.
            For Each shp In cht.Shapes
                If shp.Name = sRsqLoc Then
                    If (Not (bShowEq Or bShowRsq)) Then
                        shp.Delete()
                        Return
                    Else
                        efound = True
                        Exit For
                    End If
                End If
            Next shp
            sEqn = String.Empty
            If bShowEq Then
                Dim A As Single = CSng(Eqn.Aa)
                Dim b As Single = CSng(Eqn.Bb)
                Select Case iType
                    Case 3
                        sEqn = "y = "
                        If Eqn.bA_is_log Then
                            sEqn &= "(e^" & Str$(A).Trim & ")"
                        Else
                            ' Str$ produces an exponent form such as "1E-05" for very small or
                            ' large values. Those are wrapped in parentheses so the E is not read
                            ' as part of the expression.
                            If (Str$(A).IndexOf("E"c) + 1 = 0) Then
                                sEqn &= Str$(A).Trim
                            Else
                                sEqn &= "(" & Str$(A).Trim & ")"
                            End If
                        End If
                        sEqn &= "X" & Str$(b).Trim
                        ' For A = 2 and b = 2 the text is "y = 2X2". X is at 0-based index 5, so
                        ' iExp = 7 (the 1-based start of b) and ii = 8 - 7 + 1 = 1 character to
                        ' superscript.
                        iExp = sEqn.IndexOf("X"c) + 1 + 1
                        ii = sEqn.Length - iExp + 1
                    Case 2
                        sEqn = "y = "
                        If Eqn.bA_is_log Then
                            sEqn &= "(e^" & Str$(A).Trim & ")"
                        Else
                            If (Str$(A).IndexOf("E"c) + 1 = 0) Then
                                sEqn &= Str$(A).Trim
                            Else
                                sEqn &= "(" & Str$(A).Trim & ")"
                            End If
                        End If
                        sEqn &= "(" & Str$(b).Trim & "X)"
                        ' Here iExp is the 1-based position of X itself, and ii = 1 marks that
                        ' single character for superscripting.
                        iExp = sEqn.IndexOf("X"c) + 1
                        ii = 1
                    Case 1
                        sEqn = "y = " & Str$(A).Trim
                        If b >= 0 Then
                            If (Str$(b).IndexOf("E"c) + 1 = 0) Then
                                sEqn &= " + " & Str$(b).Trim & "X"
                            Else
                                sEqn &= " + (" & Str$(b).Trim & ")X"
                            End If
                        Else
                            ' A negative slope is written with " - " and its absolute value, so
                            ' the text never shows "+ -".
                            If (Str$(Math.Abs(b)).IndexOf("E"c) + 1 = 0) Then
                                sEqn &= " - " & Str$(Math.Abs(b)).Trim & "X"
                            Else
                                sEqn &= " - (" & Str$(Math.Abs(b)).Trim & ")X"
                            End If
                        End If
                    Case Else
                        bShowEq = False
                End Select
            End If
            If bShowRsq Then
                ' iR ends up as the 1-based position of the "2" in "R2", which is then
                ' superscripted. Standalone, that is position 2. After an equation of length L,
                ' the text adds vbLf (L+1), "R" (L+2) and "2" (L+3).
                iR = sEqn.Length
                If iR = 0 Then  'Equation not displayed, show only Rsq
                    sEqn = "R2 = " & Str$(Eqn.Rsq).Trim
                    iR = 2
                Else
                    sEqn &= vbLf & "R2 = " & Str$(Eqn.Rsq).Trim
                    iR = iR + 3
                End If
            End If
            With cht
                If Not efound Then
                    ' The new textbox is named by taking the last shape in the collection, which
                    ' assumes AddTextbox appends it there.
                    .Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 1, 1, 40, 20)
                    .Shapes.Item(.Shapes.Count).Name = sRsqLoc
                End If
                With .Shapes.Item(sRsqLoc)
                    .TextFrame.Characters().Text = sEqn
                    ' AutoSize must run before positioning so that .Width reflects the text. The
                    ' box is then right-aligned to the top-right corner of the plot area.
                    .TextFrame.AutoSize = True
                    .Top = CSng(GrfHost.Chart.PlotArea.Top)
                    .Left = CSng(GrfHost.Chart.PlotArea.Left + GrfHost.Chart.PlotArea.Width - (.Width))
                    .Placement = Excel.XlPlacement.xlFreeFloating
                    If bShowEq Then
                        .TextFrame.Characters(1, sEqn.Length).Font.Size = 13
                        If (iType = 2 Or iType = 3) Then
                            With .TextFrame.Characters(iExp, ii)
                                .Font.Superscript = True
                                .Font.Size = 15
                            End With
                        End If
                        .TextFrame.Characters(sEqn.IndexOf("y"c) + 1, 1).Font.Size = 15
                    End If
                    If bShowRsq Then
                        .TextFrame.Characters(iR, 1).Font.Superscript = True
                        ' Sets size 13 from just after "R2 =" to the end of the text.
                        .TextFrame.Characters(iR + 3, Len(sEqn) - iR - 2).Font.Size = 13
                        .TextFrame.Characters(iR - 1, iExp).Font.Size = 13
                    End If
                End With
                shp = Nothing
            End With
            cht = Nothing
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "ShowEqnRsq")
        End Try
    End Sub
    ''' <summary>
    ''' Places the options form near the bottom-left of the regression window. For a window at
    ''' (100,200) with height 500 and a form of height 300, Y = 200+500-300+48 = 448, so the form's
    ''' bottom sits 48 pixels below the window's bottom. If anything fails, the form takes the
    ''' window's location.
    ''' </summary>
    Friend Sub PositionGraphOptions(ByRef frm As GraphOptions_form)
        Try
            With EZQforms.RegressForm
                Dim pt As Point = .Location
                pt.Y = pt.Y + (.Height - frm.Height + 48)
                pt.X = pt.X + 6
                frm.Location = pt
            End With
        Catch ex As Exception
            With EZQforms
                frm.Location = .RegressForm.Location
            End With
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure Excel is running and that GrfHost has a workbook whose first sheet is a freshly
    ''' created "XLGraphHidden". Returns False, with sWkBk cleared, when Excel cannot be opened, a
    ''' workbook cannot be created, or an error occurs.
    ''' </summary>
    Friend Function GetGraphHostWkBk_WkSht(ByRef GrfHost As GrfNames) As Boolean
        Dim bWkBkOrg, bAppOrgInvis As Boolean
        With GrfHost
            Try
                bWkBkOrg = False
                bAppOrgInvis = False
                If Not bExcelObjOK(bAppOrgInvis) Then
                    Call Display_Dialog("Unable to graph." & Environment.NewLine & "Excel could not be opened.", "EZ-Quant Regression Analysis", "/O")
                    .sWkBk = String.Empty
                    Return False
                End If
                If bAppOrgInvis Then
                    MyExcel.Visible = False
                    bWkBkOrg = True
                End If
                .sWkSht = "XLGraphHidden"
                ' This replaces the value set above. A new workbook is needed only when none is
                ' held or the named one no longer exists in Excel.
                bWkBkOrg = (.WkBk Is Nothing) OrElse Not bWorkBookExists(.sWkBk, MyExcel)
                If bWkBkOrg Then
                    If GetNewWorkbook(MyExcel, .WkBk) Then
                        .sWkBk = .WkBk.Name
                    Else
                        Return False
                    End If
                    If bAppOrgInvis Then
                        MyExcel.Visible = False
                    Else
                        ' A new workbook's window is hidden when Excel is visible, so the host
                        ' workbook stays out of the user's view.
                        MyExcel.Windows(.WkBk.Name).Visible = False
                    End If
                End If
                With .WkBk
                    If MyExcel.Workbooks.Count > 1 Then
                        MyExcel.Windows(GrfHost.WkBk.Name).Visible = False
                    End If
                    If bWkBkOrg Then
                        .Worksheets.Item(1).Name = GrfHost.sWkSht
                    Else
                        If bWorkSheetExists(GrfHost.sWkBk, GrfHost.sWkSht, MyExcel) Then
                            ' Excel will not delete a workbook's only sheet, so a spare sheet is
                            ' added first. DisplayAlerts is turned off to suppress the delete
                            ' confirmation.
                            If .Worksheets.Count < 2 Then .Worksheets.Add()
                            MyExcel.DisplayAlerts = False
                            .Worksheets.Item(GrfHost.sWkSht).Delete()
                            MyExcel.DisplayAlerts = True
                        End If
                        If .Worksheets.Count = 0 Then
                            .Worksheets.Add()
                        Else
                            ' The fresh sheet is inserted at the front, so item 1 is always the
                            ' sheet that is renamed and stored in GrfHost.WkSht.
                            .Worksheets.Add(.Worksheets.Item(1))
                        End If
                        .Worksheets.Item(1).Name = GrfHost.sWkSht
                    End If
                    GrfHost.WkSht = CType(.Worksheets.Item(1), Excel.Worksheet)
                End With
                Return True
            Catch ex As Exception
                Call Display_Error(ex.Message, Err.Number, "GetGraphHostWkBk_WkSht")
                .sWkBk = String.Empty
                Return False
            End Try
        End With

    End Function

    ''' <summary>
    ''' Copies the hidden graph sheet either into a new workbook or into the named workbook,
    ''' replacing any sheet there with the target name. It then protects and shows the copy, names
    ''' it, and records the current options as the reset point.
    ''' </summary>
    Friend Sub CopyXLGraph()
        Dim WB0 As Excel.Workbook
        Dim wb1 As Excel.Workbook
        Dim iSht As Integer
        Try
            If bGraphingControlsHidden Then Return
            If String.IsNullOrEmpty(sWBPrintToXL) Then Return
            If MyExcel Is Nothing Then Return
            If GrfHost.WkBk Is Nothing Then Return
            ' If the user has closed every workbook, a new host workbook and sheet are created and
            ' the graph is rebuilt before copying.
            If MyExcel.Workbooks.Count < 1 Then
                GrfHost.WkBk = CType(MyExcel.Workbooks.Add, Excel.Workbook)
                GrfHost.sWkBk = GrfHost.WkBk.Name
                GrfHost.WkSht = CType(GrfHost.WkBk.Sheets.Add, Excel.Worksheet)
                GrfHost.sWkSht = GrfHost.WkSht.Name
                bCreateGraph()
            End If
            ' Worksheet.Copy with no destination creates a new workbook holding only the copy.
            ' SheetsInNewWorkbook is set to 1 for the copy and restored afterwards. The new
            ' workbook is assumed to be the last one in Workbooks.
            If sWBPrintToXL = "(new workbook)" Then
                With MyExcel
                    iSht = .SheetsInNewWorkbook
                    .SheetsInNewWorkbook = 1
                    ' While Excel is minimised, it is hidden for the copy and shown again
                    ' afterwards.
                    If .WindowState = Excel.XlWindowState.xlMinimized Then
                        .Visible = False
                        GrfHost.WkSht.Copy()
                        .Visible = True
                    Else
                        GrfHost.WkSht.Copy()
                    End If
                    .SheetsInNewWorkbook = iSht
                    WB0 = CType(.Workbooks.Item(.Workbooks.Count), Excel.Workbook)
                    .Windows.Item(WB0.Name).WindowState = Excel.XlWindowState.xlMinimized
                    EZQforms.Main.BringToFront()
                    .Windows.Item(GrfHost.WkBk.Name).Visible = False
                End With
            Else   'Don't create new workbook; copy to existing workbook.
                WB0 = CType(MyExcel.Workbooks.Item(sWBPrintToXL), Excel.Workbook)
                wb1 = WB0
                With wb1
                    If bWorkSheetExists(.Name, sWSPrintToXL, MyExcel) Then
                        ' When the old sheet is the only one, a placeholder is added so the old
                        ' sheet can be deleted. The copy goes before the placeholder, and the
                        ' placeholder, now last, is deleted, leaving the copy as the workbook's
                        ' single sheet.
                        If wb1.Worksheets.Count = 1 Then
                            wb1.Worksheets.Add()
                            MyExcel.DisplayAlerts = False
                            wb1.Worksheets.Item(sWSPrintToXL).Delete()
                            GrfHost.WkSht.Copy(Before:=wb1.Worksheets.Item(wb1.Worksheets.Count))
                            wb1.Worksheets.Item(wb1.Worksheets.Count).Delete()
                            MyExcel.DisplayAlerts = True
                        Else
                            MyExcel.DisplayAlerts = False
                            wb1.Worksheets.Item(sWSPrintToXL).Delete()
                            MyExcel.DisplayAlerts = True
                            GrfHost.WkSht.Copy(After:=wb1.Worksheets.Item(wb1.Worksheets.Count))
                        End If
                    Else
                        GrfHost.WkSht.Copy(After:=wb1.Worksheets.Item(wb1.Worksheets.Count))
                    End If
                End With
            End If
            Call ClearWBLinks(WB0, GrfHost.WkBk)
            With WB0
                ' In every branch the copied sheet ends up last in WB0, so the last worksheet is
                ' the one protected, shown and renamed.
                Dim wks1 As Excel.Worksheet = CType(.Worksheets.Item(.Worksheets.Count), Excel.Worksheet)
                Call ProtectSheet(wks1)
                .Worksheets.Item(.Worksheets.Count).Visible = Excel.XlSheetVisibility.xlSheetVisible
            End With
            ' The current options become the state that the reset buttons can restore.
            GraphOptionsRecentSave = GraphOptions
            GraphOptionsRecentSave.bCanResetTo = True
            EZQforms.RegressForm.cmdReset_1.Enabled = False
            SetResetButtons()
            With MyExcel
                ' "(new worksheet)" is a choice rather than a name, so it is replaced by the
                ' router's default sheet name.
                If sWSPrintToXL = "(new worksheet)" Then sWSPrintToXL = EZQforms.XLRouter.sDfltWSname
                WB0.Worksheets.Item(WB0.Worksheets.Count).Name = sWSPrintToXL
                If Not .Visible Then .WindowState = Excel.XlWindowState.xlMinimized
            End With
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "CopyXLGraph")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the regression results into Eqn and fills HstGrf with one point per case, using
    ''' 1-based indexes and leaving element 0 unused. When bShowProj is set, it also fills PrjGrf
    ''' and PrpGrf from dGrafProjSav. It also sets the axis names and title.
    ''' </summary>
    Private Function bSetUpGraphXL(ByVal sGraphEq As String) As Boolean
        Dim li As Integer
        Dim lX As Integer
        Dim sAdd As String = String.Empty
        Try
            ReDim HstGrf(RegStats.lCases)
            With Eqn
                ' Eqn.iType is one more than giCrvNdx, so a curve index of 0 gives the linear type
                ' 1 used by ShowEqnRsq. Aa comes from the iPtr(0) variable and Bb from the graph
                ' variable.
                .iType = giCrvNdx + 1
                .Aa = Vbl(iPtr(0)).dCoeff
                .bA_is_log = Vbl(iPtr(0)).bDispLnCoeff
                .Bb = Vbl(iPtr(iGraphVar)).dCoeff
                .Rsq = CSng(RegStats.dRsq)
                .yName = Vbl(iPtr(iVarNum)).sDesc
                .xName = Vbl(iPtr(iGraphVar)).sDesc
            End With
            ' Raw Y values are plotted only under these settings. In every other case Y is
            ' adjusted by AdjustDataGrafY and the Y axis is labelled "Y'".
            If (RegStats.iInc = 1) Or (RegStats.iInc = 2 And Vbl(iPtr(0)).bInc) Then
                For li = 1 To RegStats.lCases
                    HstGrf(li).Y = dData(li - 1, iPtr(iVarNum))
                    HstGrf(li).X = dData(li - 1, iPtr(iGraphVar))
                Next li
                sXVarName = Eqn.xName.Trim & " (X)"
                sYVarName = Eqn.yName.Trim & " (Y)"
                sGraphTitle = Eqn.yName.Trim & " vs. " & Eqn.xName.Trim & vbCr & _
                sGraphEq
                If bShowProj Then
                    Dim li0 As Integer
                    li0 = 0
                    ' dGrafProjSav is indexed as (variable pointer, projection number), with
                    ' projections starting at 1.
                    ReDim PrjGrf(dGrafProjSav.GetUpperBound(1))
                    ReDim PrpGrf(dGrafProjSav.GetUpperBound(1))
                    For li = 1 To dGrafProjSav.GetUpperBound(1)
                        PrjGrf(li).Y = dGrafProjSav(iPtr(iVarNum), li)
                        PrjGrf(li).X = dGrafProjSav(iPtr(iGraphVar), li)
                        ' PrpGrf keeps only projections whose iPtr(0) row is nonzero and packs
                        ' them together. For values 5, 0, 7, entries 1 and 2 are filled and the
                        ' array is trimmed to upper bound 2.
                        If bShowProp And (Not dGrafProjSav(iPtr(0), li) = 0) Then
                            li0 += 1
                            PrpGrf(li0).Y = dGrafProjSav(iPtr(0), li)
                            PrpGrf(li0).X = dGrafProjSav(iPtr(iGraphVar), li)
                        End If
                    Next li
                    ReDim Preserve PrpGrf(li0)
                End If
            Else
                For li = 1 To RegStats.lCases
                    HstGrf(li).Y = AdjustDataGrafY(li)
                    HstGrf(li).X = dData(li - 1, iPtr(iGraphVar))
                Next li
                ' The X-axis label takes "X" plus the next character from the equation text, so
                ' "…bX2" gives " (X2)". Min stops the Substring at the end of the text, so a final
                ' "X" gives " (X)". Text without X falls back to " (X)".
                lX = sGraphEq.IndexOf("X"c) + 1
                If (lX > 0) Then
                    sAdd = " (" & sGraphEq.Substring(lX - 1, Min(2, sGraphEq.Length - (lX - 1))) & ")"
                Else
                    sAdd = " (X)"
                End If
                sXVarName = Eqn.xName.Trim & sAdd
                sYVarName = Eqn.yName.Trim & " (Y' )"
                sGraphTitle = Eqn.yName.Trim & " vs. " & Eqn.xName.Trim & vbCr & _
                                    sGraphEq
                If bShowProj Then
                    Dim li0 As Integer
                    li0 = 0
                    ReDim PrjGrf(dGrafProjSav.GetUpperBound(1))
                    ReDim PrpGrf(dGrafProjSav.GetUpperBound(1))
                    For li = 1 To dGrafProjSav.GetUpperBound(1)
                        PrjGrf(li).Y = AdjustProjGrafY(li, True)
                        PrjGrf(li).X = dGrafProjSav(iPtr(iGraphVar), li)
                        If bShowProp And (Not dGrafProjSav(iPtr(0), li) = 0) Then
                            li0 += 1
                            PrpGrf(li0).Y = AdjustProjGrafY(li, False)
                            PrpGrf(li0).X = dGrafProjSav(iPtr(iGraphVar), li)
                        End If
                    Next li
                    ReDim Preserve PrpGrf(li0)
                End If
            End If
            Return True
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "bSetUpAndShowGraphXL")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns case li's dependent value minus coefficient × value for every included variable
    ''' except the graph variable. With Y = 10 and one other included variable with coefficient 2
    ''' and value 3, the result is 10 − 6 = 4. li is 1-based, while dData rows are 0-based.
    ''' </summary>
    Public Function AdjustDataGrafY(ByVal li As Integer) As Double
        Dim j As Integer
        Dim DY As Double = 0

        DY = dData(li - 1, iPtr(iVarNum))
        For j = 1 To RegStats.iVarNum - 1
            With Vbl(iPtr(j))
                If (.bInc) Then
                    If Not iPtr(j) = iPtr(iGraphVar) Then
                        DY -= (.dCoeff * dData(li - 1, iPtr(j)))   'Adjust the dependent data for effect of all other regression variables except the graph variable, if on the graph.
                    End If
                End If
            End With
        Next

        Return DY

    End Function

    ''' <summary>
    ''' Applies the same adjustment as AdjustDataGrafY to projection column lj. bProj picks the
    ''' dependent-variable row; otherwise the iPtr(0) row is used, which fills PrpGrf.
    ''' </summary>
    Public Function AdjustProjGrafY(ByVal lj As Integer, ByVal bProj As Boolean) As Double
        Dim j As Integer
        Dim DY As Double = 0

        If bProj Then
            DY = dGrafProjSav(iPtr(iVarNum), lj)
        Else
            DY = dGrafProjSav(iPtr(0), lj)
        End If
        For j = 1 To RegStats.iVarNum - 1
            With Vbl(iPtr(j))
                If (.bInc) Then
                    If Not iPtr(j) = iPtr(iGraphVar) Then
                        DY -= (.dCoeff * dGrafProjSav(iPtr(j), lj)) 'Adjust the projected dependent data for effect of all other regression variables except the graph variable.
                    End If
                End If
            End With
        Next

        Return DY

    End Function

    ''' <summary>
    ''' Resets the graphing state for a new session. It hides and disables the graph reset buttons
    ''' and restores the template's default column letters and the starting axis and increment
    ''' settings.
    ''' </summary>
    Friend Sub SetGraphingValues_general(ByRef frm As Regress_form)
        Try
            bXferChartToImage = True
            bGraphingControlsHidden = False
            'Hide and disable Regress window graph reset buttons.
            frm.cmdReset_0.Enabled = False
            frm.cmdReset_1.Enabled = False
            frm.cmdReset_0.Visible = False
            frm.cmdReset_1.Visible = False
            frm.Panel1a.Visible = False
            'Initialize the data and curve color range to the default values in the workbook template.
            With sColXL
                .sData = "B"
                .sCrv = "D"
                .sProj = "F"
                .sProp = "H"
                .sDatRng = "J"
            End With
            xPctLo = 10.0 : xPctHi = 10.0
            yPctLo = 10.0 : yPctHi = 10.0
            nIncPref = 6
            bCrossAtMinScale = True
        Catch ex As Exception
            Call Display_Error(ex.Message, Err.Number, "frmExcelGraph.Load")
        End Try
    End Sub

End Module
