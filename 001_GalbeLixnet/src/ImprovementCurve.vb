Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Lot data checks and reading, model identification, curve fitting dispatch, the results, percent
''' difference and projection sheets, saved projections, and the break / design change page.
''' </summary>
Module ImprovementCurve

    Private Const sTitle As String = "EZ-Quant Improvement Curves"

    ''' <summary>
    ''' Text of each projection input, by PrjScrn index, kept while the sheet is rebuilt.
    ''' </summary>
    Friend sProjInput(9) As String
    ''' <summary>
    ''' Rows of the projected average and of the reference lot's first unit value on the projection
    ''' sheet last built.
    ''' </summary>
    Private iRowProjAvg As Integer = -1
    Private iRowRefT1 As Integer = -1

#Region "Lot data"

    ''' <summary>
    ''' Last row of spdData holding any entry; rows after it are ignored.
    ''' </summary>
    Private Function iLastLotRow(ByVal FPSheet As SheetView) As Integer
        Dim iLast As Integer = -1
        With FPSheet
            For iRow As Integer = 0 To .RowCount - 1
                For Each iCol As Integer In New Integer() {0, 1, 3, 4}
                    If iCol < .ColumnCount AndAlso Convert.ToString(.Cells(iRow, iCol).Value).Trim <> String.Empty Then iLast = iRow
                Next
            Next
        End With
        Return iLast
    End Function

    Private Function bCellNumber(ByVal FPSheet As SheetView, ByVal iRow As Integer, ByVal iCol As Integer, ByRef dVal As Double) As Boolean
        Return Double.TryParse(Convert.ToString(FPSheet.Cells(iRow, iCol).Value), dVal)
    End Function

    ''' <summary>
    ''' Every lot row up to the last one entered needs a begin of 0 or more, an end above it, hours
    ''' per unit above 0 and, for AppId 7, periods above 0. The first bad cell is made active and
    ''' its message shown.
    ''' </summary>
    Friend Function CheckData(ByVal FPSheet As SheetView) As Boolean
        Dim sMsg As String = String.Empty
        Dim iRow, iCol As Integer
        Dim dBgn, dEnd, dVal As Double
        Try
            Dim iLast As Integer = iLastLotRow(FPSheet)
            For iRow = 0 To iLast
                iCol = 0
                If Not bCellNumber(FPSheet, iRow, 0, dBgn) OrElse dBgn < 0.0 Then
                    sMsg = "the units preceding the lot must be a number of 0 or more."
                ElseIf Not bCellNumber(FPSheet, iRow, 1, dEnd) OrElse dEnd <= dBgn Then
                    iCol = 1 : sMsg = "the lot end must be a number greater than the units preceding the lot."
                ElseIf Not bCellNumber(FPSheet, iRow, 3, dVal) OrElse dVal <= 0.0 Then
                    iCol = 3 : sMsg = "the hours per unit must be a number greater than 0."
                ElseIf ImpCrv_Inf.AppId = 7 AndAlso (Not bCellNumber(FPSheet, iRow, 4, dVal) OrElse dVal <= 0.0) Then
                    iCol = 4 : sMsg = "the time periods for the lot must be a number greater than 0."
                End If
                If sMsg <> String.Empty Then
                    sMsg = "Lot " & (iRow + 1).ToString & ": " & sMsg
                    Exit For
                End If
            Next
            If sMsg = String.Empty And iLast < 1 Then
                sMsg = "At least two lots are needed to fit a curve."
                iRow = iLast + 1 : iCol = 0
            End If
            If sMsg <> String.Empty Then
                If iRow < FPSheet.RowCount Then FPSheet.SetActiveCell(iRow, iCol)
                Display_Dialog(sMsg, sTitle, "/O")
                Return False
            End If
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "CheckData")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills ICLotData from the lot rows CheckData passed. New data voids every fit and every saved
    ''' projection.
    ''' </summary>
    Friend Function ReadDataFromSpread(ByVal FPSheet As SheetView) As Boolean
        Try
            Dim iLast As Integer = iLastLotRow(FPSheet)
            ReDim ICLotData(iLast)
            For iRow As Integer = 0 To iLast
                With ICLotData(iRow)
                    bCellNumber(FPSheet, iRow, 0, .Bgn)
                    bCellNumber(FPSheet, iRow, 1, .Ennd)
                    bCellNumber(FPSheet, iRow, 3, .AvgHrs)
                    .Units = .Ennd - .Bgn
                    .Prds = 0.0
                    If ImpCrv_Inf.AppId = 7 Then bCellNumber(FPSheet, iRow, 4, .Prds)
                    .PrdPerUnit = .Prds / .Units
                End With
            Next
            ClearImprovementModelStats(0)
            ClearProj_Graph(True, False)
            ProcFlags.ReadAgain = False
            ProcFlags.OKToSave = True
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ReadDataFromSpread")
            Return False
        End Try
    End Function

#End Region

#Region "Models"

    ''' <summary>
    ''' Model 1 cumulative average, 2 unit, 3 retained improvement, 4 production break, 5 unit fitted
    ''' in hours, 6 fixed level of effort, 7 to 20 design change as the specs page's options say.
    ''' </summary>
    Friend Sub ImprovementModel_ID()
        With ImpCrv_Inf
            .PrecursorModel = 0
            Select Case .AppId
                Case 1, 3 : .Model = 1
                Case 2, 4 : .Model = 2
                Case 5 : .Model = 3 : .PrecursorModel = 2
                Case 6 : .Model = 4 : .PrecursorModel = 2
                Case 7 : .Model = 6 : .PrecursorModel = 5
                Case 8
                    With EZQforms.ImpCrvForm
                        Dim bDel As Boolean = .chkDeletedWork.Checked
                        Dim bSpecU As Boolean = bDel And .btnSpecifyUnChgdWork.Checked
                        Dim bSpecA As Boolean = .btnSpecifyAddedWork.Checked
                        Dim iMdl As Integer
                        If Not .chkAddedWork.Checked Then
                            iMdl = If(bSpecU, 7, 8)
                        ElseIf Not bDel Then
                            iMdl = If(bSpecA, 9, 10)
                            If .chkOwnSlope_AddedWork.Checked Then iMdl += 2
                        Else
                            ' 13 both specified, 14 added only, 15 unchanged only, 16 neither
                            iMdl = If(bSpecU, If(bSpecA, 13, 15), If(bSpecA, 14, 16))
                            If .chkOwnSlope_AddedWork.Checked Then iMdl += 4
                        End If
                        ' A unique slope for added work starts from the same-slope model's fit.
                        If iMdl = 11 Or iMdl = 12 Then ImpCrv_Inf.PrecursorModel = iMdl - 2
                        If iMdl >= 17 Then ImpCrv_Inf.PrecursorModel = iMdl - 4
                        ImpCrv_Inf.Model = iMdl
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' iID(m, 1) is the number of parameters NLRegress iterates (the prediction's slot in
    ''' ParmsDeriv_Mdl m); iID(m, 2) and (m, 3) mark the specified unchanged and added work shares,
    ''' which InitializeParms places after them. The length of Coeff, iID(m, 0), is their sum.
    ''' </summary>
    Friend Sub SetDesignChangeModelIDMatrix()
        Dim iSpec(,) As Integer = {{0, 0, 0}, {2, 0, 0}, {2, 0, 0}, {3, 0, 0}, {3, 0, 0}, {2, 0, 0}, {3, 0, 0},
                                   {2, 1, 0}, {3, 0, 0}, {2, 0, 1}, {3, 0, 0}, {3, 0, 1}, {4, 0, 0},
                                   {2, 1, 1}, {3, 0, 1}, {3, 1, 0}, {4, 0, 0}, {3, 1, 1}, {4, 0, 1}, {4, 1, 0}, {5, 0, 0}}
        ReDim iID(20, 3)
        For iMdl As Integer = 1 To 20
            iID(iMdl, 1) = iSpec(iMdl, 0)
            iID(iMdl, 2) = iSpec(iMdl, 1)
            iID(iMdl, 3) = iSpec(iMdl, 2)
            iID(iMdl, 0) = iSpec(iMdl, 0) + iSpec(iMdl, 1) + iSpec(iMdl, 2)
        Next
    End Sub

    ''' <summary>
    ''' 0 clears every model, -2 the design change models 7 to 20, any other value that model. A
    ''' cleared model is fitted again when next asked for.
    ''' </summary>
    Friend Sub ClearImprovementModelStats(ByVal iMdl As Integer)
        If ICStats Is Nothing Then Return
        Dim iFrom As Integer = iMdl, iTo As Integer = iMdl
        If iMdl = 0 Then iTo = ICStats.Length - 1
        If iMdl = -2 Then iFrom = 7 : iTo = ICStats.Length - 1
        For i As Integer = iFrom To iTo
            ICStats(i) = ICStats_Reset
        Next
    End Sub

    ''' <summary>
    ''' Fits the current model unless its fit still stands. A design change model that does not fit
    ''' better than the standard unit curve keeps Err -2 and is reported each time it is asked for.
    ''' </summary>
    Friend Function CalcCrv() As Boolean
        Dim iMdl As Integer = ImpCrv_Inf.Model
        Dim bOK As Boolean = True
        Try
            If ICStats(iMdl).RegressAgain Then
                Select Case iMdl
                    Case 1 : bOK = CalcStdCACrv(iMdl)
                    Case 2 : bOK = CalcStdUnitCrv(iMdl)
                    Case 3 : bOK = CalcRetndExpCrv(iMdl)
                    Case 4 : bOK = CalcProdnBrkCrv(iMdl)
                    Case 5 : bOK = CalcStdUnitCrv_NonLog(iMdl)
                    Case 6 : bOK = CalcFxdLvlEffortMdl(iMdl)
                    Case 7 To 20 : bOK = CalcDesignChangeMDL(iMdl)
                    Case Else : bOK = False
                End Select
            End If
            If ICStats(iMdl).Err = -2 Then
                Display_Dialog("The design change model does not fit the lot data better than the standard unit curve." &
                               vbNewLine & "Try other design change options.", sTitle, "/O")
                bOK = False
            End If
            Return bOK
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "CalcCrv")
            Return False
        End Try
    End Function

    Private ReadOnly sDesChg() As String = {"deleted work, unchanged work specified", "deleted work, unchanged work computed",
        "added work specified", "added work computed", "added work specified", "added work computed",
        "deleted and added work, both specified", "deleted and added work, unchanged work computed, added work specified",
        "deleted and added work, unchanged work specified, added work computed", "deleted and added work, both computed"}

    ''' <summary>
    ''' Name and equation of the current model, for report, projection and graph titles.
    ''' </summary>
    Friend Function ModelDesc() As String
        Dim iMdl As Integer = ImpCrv_Inf.Model
        Select Case iMdl
            Case 1 : Return "Standard Curve, Cumulative Average Theory" & vbCrLf & " Y = aX^b (Y = cumulative average hours)"
            Case 2 : Return "Standard Curve, Unit Theory" & vbCrLf & " Y = aX^b"
            Case 3 : Return "Retained Improvement, Unit Theory" & vbCrLf & " Y = a(X + c)^b"
            Case 4 : Return "Production Break Model, Unit Theory" & vbCrLf & " Y = aX^b before the break, Y = a(X - c)^b after it"
            Case 5 : Return "Standard Curve, Unit Theory, Fitted in Hours" & vbCrLf & " Y = aX^b"
            Case 6 : Return "Fixed Level of Effort Model, Unit Theory" & vbCrLf & " Y = aX^b + cZ  (Z = lot production time per unit)"
            Case 7 To 20
                Dim s As String = "Design Change Model " & iMdl.ToString & ", Unit Theory, " & sDesChg(If(iMdl <= 16, iMdl - 7, iMdl - 11))
                If iMdl = 11 Or iMdl = 12 Or iMdl >= 17 Then s &= ", unique slope for added work"
                Return s & vbCrLf & " Y = aX^b before the change, Y = a2 X^b + a3 (X - X0)^b2 after it"
            Case Else : Return String.Empty
        End Select
    End Function

#End Region

#Region "Reports"

    Private Function NumType(ByVal iDec As Integer) As NumberCellType
        Dim nT As New NumberCellType
        nT.DecimalPlaces = Math.Max(0, iDec)
        nT.ShowSeparator = True
        nT.Separator = ","
        nT.MaximumValue = 99999999999999.0
        nT.MinimumValue = -nT.MaximumValue
        Return nT
    End Function

    ''' <summary>
    ''' Clears an output sheet to one header row and the given column titles.
    ''' </summary>
    Private Sub NewReportSheet(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView, ByVal sHdr() As String, ByVal nRows As Integer)
        FPSpd.AllowCellOverflow = False
        With FPSheet
            .RowCount = 0
            .ColumnCount = 0
            Dim GridLine1 As New GridLine(GridLineType.Flat, EZQ_Color.Gridline)
            .HorizontalGridLine = GridLine1
            .VerticalGridLine = GridLine1
            .RowHeaderColumnCount = 0
            .ColumnHeaderRowCount = 1
            .ColumnCount = sHdr.Length
            .RowCount = nRows
            Dim TextCellTypeH As New TextCellType
            TextCellTypeH.WordWrap = True
            With .ColumnHeader.Cells(0, 0, 0, .ColumnCount - 1)
                .HorizontalAlignment = CellHorizontalAlignment.Center
                .VerticalAlignment = CellVerticalAlignment.Bottom
                .CellType = TextCellTypeH
                .Font = EZQ_Font.RowAndColTitleFontBold
                .BackColor = EZQ_Color.Hdr_Back
            End With
            For i As Integer = 0 To sHdr.Length - 1
                .ColumnHeader.Cells(0, i).Text = sHdr(i)
            Next
            If nRows > 0 Then
                With .Cells(0, 0, nRows - 1, .ColumnCount - 1)
                    .Locked = True
                    .Font = EZQ_Font.OutputFont
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Coefficients and fit statistics of the current model, one per row.
    ''' </summary>
    Friend Function SetRegressResultsText(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView) As Boolean
        Try
            Dim iMdl As Integer = ImpCrv_Inf.Model
            Dim St As ImpCrvStats = ICStats(iMdl)
            Dim sLbl As New List(Of String)
            Dim oVal As New List(Of Object)
            Dim iDec As New List(Of Integer)
            Dim Add = Sub(s As String, v As Object, d As Integer)
                          sLbl.Add(s) : oVal.Add(v) : iDec.Add(d)
                      End Sub

            If St.A_DisplayLog Then
                Add("a, first unit value", "e^" & St.Alog.ToString, 0)
            Else
                Add("a, first unit value", St.A, iDpY + 4)
            End If
            Add("b, slope coefficient", St.B, 6)
            Add("Slope (%)", 100.0 * 2.0 ^ St.B, 2)
            Select Case iMdl
                Case 3 : Add("c, equivalent units retained", St.C, iDpX + 2)
                Case 4
                    Add("Units preceding the break", St.BrkPnt, iDpX)
                    Add("c, equivalent units lost", St.C, iDpX + 2)
                Case 6 : Add("c, hours per time period", St.C, iDpY + 4)
                Case 7 To 20
                    Add("Units preceding the change", St.BrkPnt, iDpX)
                    Add("a2, original work after the change", St.A2, iDpY + 4)
                    If St.A3 > 0.0 Then Add("a3, added work", St.A3, iDpY + 4)
                    If iMdl = 11 Or iMdl = 12 Or iMdl >= 17 Then
                        Add("b2, slope coefficient of added work", St.B2, 6)
                        Add("Slope of added work (%)", 100.0 * 2.0 ^ St.B2, 2)
                    End If
            End Select
            Add("R squared", St.Rsq, 4)
            If iMdl = 5 Or iMdl = 6 Then
                Add("Sum of squared errors (hours)", St.SSE, 6)
            Else
                Add("Sum of squared errors (log hours)", St.SSEL, 6)
            End If
            Add("Degrees of freedom, model", St.DFParm, 0)
            Add("Degrees of freedom, residual", St.DFRes, 0)
            Add("F ratio", St.FCalc, 3)
            Add("Comparative assurance (%)", St.CompAssure, 1)
            If iMdl = 3 Or iMdl = 4 Or iMdl >= 6 Then Add("Assurance of a better fit than the unit curve (%)", St.CompAssure2, 1)
            If ImpCrv_Inf.PrecursorModel >= 9 Then Add("Assurance of a better fit from the added slope (%)", St.CompAssure3, 1)

            NewReportSheet(FPSpd, FPSheet, New String() {"Coefficient or Statistic", "Value"}, sLbl.Count)
            With FPSheet
                For iRow As Integer = 0 To sLbl.Count - 1
                    .Cells(iRow, 0).Text = sLbl(iRow)
                    If TypeOf oVal(iRow) Is String Then
                        .Cells(iRow, 1).Text = CStr(oVal(iRow))
                    Else
                        .Cells(iRow, 1).CellType = NumType(iDec(iRow))
                        .Cells(iRow, 1).Value = oVal(iRow)
                    End If
                    .Cells(iRow, 1).HorizontalAlignment = CellHorizontalAlignment.Right
                Next
                SizeRowsAndCols(FPSheet, True, 1.1F, 1.1F)
                .SetActiveCell(0, 0)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetRegressResultsText")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Actual and calculated hours per unit of each lot, at the lot's midpoint on the curve. Data
    ''' fill every row, so a column double-click sorts the whole sheet.
    ''' </summary>
    Friend Function SetPctDiffText(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView) As Boolean
        Try
            Dim dCalc, dMid As Double
            NewReportSheet(FPSpd, FPSheet, New String() {"Lot", "Units Preceding Lot", "Lot End", "Lot Midpoint",
                           "Actual Hours/Unit", "Calculated Hours/Unit", "Difference (Actual-Calc'd)", "% Diff (Diff/Actual)"}, ICLotData.Length)
            With FPSheet
                For iLot As Integer = 0 To ICLotData.Length - 1
                    dMid = dMidPoint(dCalc, iLot)
                    .Cells(iLot, 0).CellType = NumType(0)
                    .Cells(iLot, 0).Value = iLot + 1
                    .Cells(iLot, 1, iLot, 2).CellType = NumType(iDpX)
                    .Cells(iLot, 3).CellType = NumType(iDpX + 2)
                    .Cells(iLot, 4, iLot, 6).CellType = NumType(iDpY + 1)
                    .Cells(iLot, 7).CellType = NumType(1)
                    .Cells(iLot, 1).Value = ICLotData(iLot).Bgn
                    .Cells(iLot, 2).Value = ICLotData(iLot).Ennd
                    .Cells(iLot, 3).Value = dMid
                    .Cells(iLot, 4).Value = ICLotData(iLot).AvgHrs
                    .Cells(iLot, 5).Value = dCalc
                    .Cells(iLot, 6).Value = ICLotData(iLot).AvgHrs - dCalc
                    .Cells(iLot, 7).Value = (1.0 - dCalc / ICLotData(iLot).AvgHrs) * 100.0
                Next
                .Cells(0, 0, .RowCount - 1, .ColumnCount - 1).HorizontalAlignment = CellHorizontalAlignment.Right
                SizeRowsAndCols(FPSheet, True, 1.1F, 1.1F)
                .SetActiveCell(0, 0)
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetPctDiffText")
            Return False
        End Try
    End Function

#End Region

#Region "Projections"

    ''' <summary>
    ''' Starts a projection sheet: label column and value column, with the Projections function.
    ''' </summary>
    Private Sub NewProjSheet(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView)
        NewReportSheet(FPSpd, FPSheet, New String() {"Item", "Value"}, 0)
        With FPSheet
            .AddCustomFunction(New Computations.Projections_FunctionInfo)
            .ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
            .AutoCalculation = True
        End With
        For i As Integer = 0 To PrjScrn.Length - 1
            PrjScrn(i).Row = 0 : PrjScrn(i).Col = 0
        Next
        iRowProjAvg = -1 : iRowRefT1 = -1
    End Sub

    ''' <summary>
    ''' Adds a row and returns its R1C1 address in the value column. An input row (iInput >= 0)
    ''' gets the text kept for PrjScrn(iInput); a fixed value, formula or nothing goes in otherwise.
    ''' </summary>
    Private Function sAddRow(ByVal FPSheet As SheetView, ByVal sLabel As String, ByVal iDec As Integer,
                             Optional ByVal iInput As Integer = -1, Optional ByVal oValue As Object = Nothing,
                             Optional ByVal sFormula As String = Nothing) As String
        With FPSheet
            .RowCount += 1
            Dim iRow As Integer = .RowCount - 1
            .Cells(iRow, 0).Text = sLabel
            .Cells(iRow, 0, iRow, 1).Font = EZQ_Font.OutputFont
            .Cells(iRow, 0, iRow, 1).Locked = True
            If iDec >= 0 Then .Cells(iRow, 1).CellType = NumType(iDec)
            .Cells(iRow, 1).HorizontalAlignment = CellHorizontalAlignment.Right
            If iInput >= 0 Then
                PrjScrn(iInput).Row = iRow : PrjScrn(iInput).Col = 1
                .Cells(iRow, 1).Text = sProjInput(iInput)
                .Cells(iRow, 1).BackColor = EZQ_Color.Input_Back_HiLite
                .Cells(iRow, 1).Font = EZQ_Font.InputFont
                .Cells(iRow, 1).Locked = False
            ElseIf sFormula IsNot Nothing Then
                .Cells(iRow, 1).Formula = sFormula
            ElseIf oValue IsNot Nothing Then
                .Cells(iRow, 1).Value = oValue
            End If
            If sLabel = String.Empty OrElse sLabel.EndsWith(":") Then .Cells(iRow, 0).Font = EZQ_Font.OutputFontBold
            Return "R" & (iRow + 1).ToString & "C2"
        End With
    End Function

    ''' <summary>
    ''' Rows of the projection lot, common to both projection sheets: begin, end, periods for AppId 7,
    ''' units, total, average and midpoint from the Projections function, and the proposal value.
    ''' sB and sA address the slope coefficient and the first unit value.
    ''' </summary>
    Private Sub AddProjLotRows(ByVal FPSheet As SheetView, ByVal sB As String, ByVal sA As String)
        Dim iMdl As Integer = ImpCrv_Inf.Model
        sAddRow(FPSheet, String.Empty, -1)
        sAddRow(FPSheet, "Projection lot:", -1)
        Dim sBgn As String = sAddRow(FPSheet, "Units preceding lot", iDpX, 0)
        Dim sEnd As String = sAddRow(FPSheet, "Lot end", iDpX, 1)
        ' The sixth argument is the lot's periods for model 6, and otherwise 1 to put the fitted
        ' offset c of models 3 and 4 into the lot total.
        Dim sLast As String = "1"
        If ImpCrv_Inf.AppId = 7 Then sLast = sAddRow(FPSheet, "Time periods for lot", iDpX, 2)
        If ImpCrv_Inf.AppId <= 2 Then sLast = "0"
        Dim sUnits As String = sAddRow(FPSheet, "Units in lot", iDpX, , , "IF(" & sEnd & ">" & sBgn & "," & sEnd & "-" & sBgn & ","" "")")
        Dim sLot As String = sB & "," & sBgn & "," & sEnd
        If iMdl >= 7 Then
            Dim sTot As String = sAddRow(FPSheet, "Hours, work before the change", iDpY, , , "Projections(""LotTotDesChg"",1," & sBgn & "," & sEnd & ")")
            sTot &= "+" & sAddRow(FPSheet, "Hours, original work after the change", iDpY, , , "Projections(""LotTotDesChg"",2," & sBgn & "," & sEnd & ")")
            If ICStats(iMdl).A3 > 0.0 Then sTot &= "+" & sAddRow(FPSheet, "Hours, added work after the change", iDpY, , , "Projections(""LotTotDesChg"",3," & sBgn & "," & sEnd & ")")
            sTot = sAddRow(FPSheet, "Lot total hours", iDpY, , , "IF(" & sEnd & ">" & sBgn & "," & sTot & ","" "")")
            sAddRow(FPSheet, "Average hours per unit", iDpY + 1, , , "IF(" & sEnd & ">" & sBgn & "," & sTot & "/" & sUnits & ","" "")")
        Else
            sAddRow(FPSheet, "Lot total hours", iDpY, , , "Projections(""LotTot""," & sLot & "," & sA & "," & sLast & ")")
            sAddRow(FPSheet, "Average hours per unit", iDpY + 1, , , "Projections(""LotAvg""," & sLot & "," & sA & "," & sLast & ")")
            sAddRow(FPSheet, "Lot midpoint (unit)", iDpX + 2, , , "Projections(""MidPoint""," & sLot & "," & If(sLast = "0", "0", "1") & ")")
        End If
        iRowProjAvg = FPSheet.RowCount - 1
        If iMdl < 7 Then iRowProjAvg -= 1
        If bKtrProj Then
            sAddRow(FPSheet, String.Empty, -1)
            sAddRow(FPSheet, "Enter proposal value (hours per unit)", iDpY + 1, 3)
        End If
    End Sub

    Private Sub FinishProjSheet(ByVal FPSheet As SheetView)
        SizeRowsAndCols(FPSheet, True, 1.1F, 1.1F)
        With FPSheet
            .Columns(1).Width = Math.Max(130, .Columns(1).Width)
            If PrjScrn(0).Row > 0 Then .SetActiveCell(PrjScrn(0).Row, 1)
        End With
    End Sub

    ''' <summary>
    ''' Projection from a reference lot (AppId 1 and 2): the slope, the reference lot (rows 3, 4 and
    ''' 6 of column 1, as btnGraph_Proj_Click reads them) and its first unit value, then the
    ''' projection lot.
    ''' </summary>
    Friend Sub SetRefLotProjText(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView)
        Try
            If ICStats Is Nothing Then ReDim ICStats(20)
            If PrjScrn Is Nothing OrElse PrjScrn.Length < 10 Then ReDim PrjScrn(9)
            NewProjSheet(FPSpd, FPSheet)
            sAddRow(FPSheet, "Enter slope (%)", 2, 6)
            Dim sB As String = sAddRow(FPSheet, "b, slope coefficient", 6, , , "Projections(""SlopeCoeff"",R1C2)")
            sAddRow(FPSheet, "Reference lot:", -1)
            Dim sBgn As String = sAddRow(FPSheet, "Units preceding lot", iDpX, 7)
            Dim sEnd As String = sAddRow(FPSheet, "Lot end", iDpX, 8)
            sAddRow(FPSheet, "Units in lot", iDpX, , , "IF(" & sEnd & ">" & sBgn & "," & sEnd & "-" & sBgn & ","" "")")
            Dim sHrs As String = sAddRow(FPSheet, "Average hours per unit", iDpY + 1, 9)
            Dim sA As String = sAddRow(FPSheet, "a, first unit value", iDpY + 2, , , "Projections(""T1""," & sB & "," & sBgn & "," & sEnd & "," & sHrs & ")")
            iRowRefT1 = FPSheet.RowCount - 1
            AddProjLotRows(FPSheet, sB, sA)
            FinishProjSheet(FPSheet)
            If PrjScrn(6).Row >= 0 Then FPSheet.SetActiveCell(PrjScrn(6).Row, 1)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetRefLotProjText")
        End Try
    End Sub

    ''' <summary>
    ''' Projection from the fitted curve: its coefficients, then the projection lot.
    ''' </summary>
    Friend Function SetRegressProjText(ByVal FPSpd As FpSpread, ByVal FPSheet As SheetView) As Boolean
        Try
            Dim iMdl As Integer = ImpCrv_Inf.Model
            If PrjScrn Is Nothing Then ReDim PrjScrn(5)
            NewProjSheet(FPSpd, FPSheet)
            With ICStats(iMdl)
                sAddRow(FPSheet, "Curve:", -1)
                Dim sA As String = sAddRow(FPSheet, "a, first unit value", iDpY + 4, , .A)
                Dim sB As String = sAddRow(FPSheet, "b, slope coefficient", 6, , .B)
                sAddRow(FPSheet, "Slope (%)", 2, , 100.0 * 2.0 ^ .B)
                Select Case iMdl
                    Case 3 : sAddRow(FPSheet, "c, equivalent units retained", iDpX + 2, , .C)
                    Case 4
                        sAddRow(FPSheet, "Break point", iDpX, , .BrkPnt)
                        sAddRow(FPSheet, "c, equivalent units lost", iDpX + 2, , .C)
                    Case 6 : sAddRow(FPSheet, "c, hours per time period", iDpY + 4, , .C)
                    Case 7 To 20
                        sAddRow(FPSheet, "Design change at unit", iDpX, , .BrkPnt)
                        sAddRow(FPSheet, "a2, original work after the change", iDpY + 4, , .A2)
                        If .A3 > 0.0 Then sAddRow(FPSheet, "a3, added work", iDpY + 4, , .A3)
                        If iMdl = 11 Or iMdl = 12 Or iMdl >= 17 Then sAddRow(FPSheet, "b2, slope coefficient of added work", 6, , .B2)
                End Select
                AddProjLotRows(FPSheet, sB, sA)
            End With
            FinishProjSheet(FPSheet)
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetRegressProjText")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps the value of each input cell of the projection sheet last built, as text.
    ''' </summary>
    Friend Sub GetProjText(ByVal FPSheet As SheetView)
        Try
            If PrjScrn Is Nothing Then Return
            For i As Integer = 0 To Math.Min(PrjScrn.Length, sProjInput.Length) - 1
                With PrjScrn(i)
                    If (.Row > 0 Or .Col > 0) AndAlso .Row < FPSheet.RowCount AndAlso .Col < FPSheet.ColumnCount Then
                        sProjInput(i) = CStr(FPSheet.Cells(.Row, .Col).Value)
                    End If
                End With
            Next
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "GetProjText")
        End Try
    End Sub

    ''' <summary>
    ''' bClearSaves empties the saved projections; bClearProj drops the proposal values, kept and
    ''' saved, when the proposal entry is turned on or off.
    ''' </summary>
    Friend Sub ClearProj_Graph(ByVal bClearSaves As Boolean, ByVal bClearProj As Boolean)
        If bClearSaves Or dGrafProjSav Is Nothing Then ReDim dGrafProjSav(5, -1)
        If bClearProj Then
            sProjInput(3) = String.Empty
            For j As Integer = 0 To dGrafProjSav.GetUpperBound(1)
                dGrafProjSav(0, j) = 0.0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the projection lot from the sheet: begin, end, periods (AppId 7) and the projected
    ''' average. False when any is missing or out of range.
    ''' </summary>
    Private Function bProjLot(ByVal FPSheet As SheetView, ByRef dBgn As Double, ByRef dEnd As Double,
                              ByRef dPrd As Double, ByRef dAvg As Double) As Boolean
        If PrjScrn Is Nothing OrElse iRowProjAvg < 0 OrElse iRowProjAvg >= FPSheet.RowCount Then Return False
        dPrd = 0.0
        If Not bCellNumber(FPSheet, PrjScrn(0).Row, 1, dBgn) OrElse dBgn < 0.0 Then Return False
        If Not bCellNumber(FPSheet, PrjScrn(1).Row, 1, dEnd) OrElse dEnd <= dBgn Then Return False
        If ImpCrv_Inf.AppId = 7 AndAlso (Not bCellNumber(FPSheet, PrjScrn(2).Row, 1, dPrd) OrElse dPrd <= 0.0) Then Return False
        Return bCellNumber(FPSheet, iRowProjAvg, 1, dAvg) AndAlso dAvg > 0.0
    End Function

    Friend Function bAllowSaveProj_Crv(ByVal FPSheet As SheetView) As Boolean
        Dim dBgn, dEnd, dPrd, dAvg As Double
        Return bProjLot(FPSheet, dBgn, dEnd, dPrd, dAvg)
    End Function

    Friend Function bAllowSaveProj_Ref(ByVal FPSheet As SheetView) As Boolean
        Dim dBgn, dEnd, dPrd, dAvg, dA As Double
        If iRowRefT1 < 0 OrElse Not bCellNumber(FPSheet, iRowRefT1, 1, dA) OrElse dA <= 0.0 Then Return False
        Return bProjLot(FPSheet, dBgn, dEnd, dPrd, dAvg)
    End Function

    ''' <summary>
    ''' Adds the projection lot as a column of dGrafProjSav: 0 proposal, 1 projected average, 2 lot
    ''' begin, 3 lot end, 4 midpoint on the curve, 5 periods. A lot saved before only takes the
    ''' proposal value.
    ''' </summary>
    Friend Sub SaveProjForGraph(ByVal FPSheet As SheetView)
        Dim dBgn, dEnd, dPrd, dAvg, dProp As Double
        Try
            If Not bProjLot(FPSheet, dBgn, dEnd, dPrd, dAvg) Then Return
            If bKtrProj Then bCellNumber(FPSheet, PrjScrn(3).Row, 1, dProp)
            If dGrafProjSav Is Nothing Then ClearProj_Graph(True, False)
            Dim j As Integer
            For j = 0 To dGrafProjSav.GetUpperBound(1)
                If dGrafProjSav(2, j) = dBgn And dGrafProjSav(3, j) = dEnd And dGrafProjSav(5, j) = dPrd Then
                    If dProp <> 0.0 Then dGrafProjSav(0, j) = dProp
                    Return
                End If
            Next
            ReDim Preserve dGrafProjSav(5, j)
            dGrafProjSav(0, j) = dProp
            dGrafProjSav(1, j) = dAvg
            dGrafProjSav(2, j) = dBgn
            dGrafProjSav(3, j) = dEnd
            dGrafProjSav(4, j) = MidPointForGraph(dBgn, dEnd)
            dGrafProjSav(5, j) = dPrd
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SaveProjForGraph")
        End Try
    End Sub

    ''' <summary>
    ''' Lists the saved projections in ProjSaves_form, shown modal over the calling form. Row 0 is
    ''' the heading; the hidden last column holds each row's 1-based dGrafProjSav column.
    ''' </summary>
    Friend Sub ViewClearSavedPoints(ByVal CallingForm As ImpCrv_form)
        Try
            EZQforms.ProjSaves = New ProjSaves_form
            ' Under Mono the AutoSize button panel measures 0 x 0 and moves its right-anchored
            ' buttons out of sight, so it is given the size the buttons need.
            With EZQforms.ProjSaves.Panel1 : .AutoSize = False : .Size = New Size(.Width + 5 - EZQforms.ProjSaves.btnDel.Left, EZQforms.ProjSaves.btnDel.Bottom + 3) : End With
            Dim sHdr As New List(Of String)(New String() {"Units Preceding Lot", "Lot End"})
            Dim iRow() As Integer = {2, 3}
            If ImpCrv_Inf.AppId = 7 Then sHdr.Add("Time Periods") : iRow = {2, 3, 5}
            sHdr.Add("Projected Hours/Unit") : ReDim Preserve iRow(iRow.Length) : iRow(iRow.Length - 1) = 1
            If bKtrProj Then sHdr.Add("Proposal Value") : ReDim Preserve iRow(iRow.Length) : iRow(iRow.Length - 1) = 0
            Dim n As Integer = dGrafProjSav.GetLength(1)
            With EZQforms.ProjSaves.spdProjSaves.Sheets(0)
                .ColumnCount = sHdr.Count + 1
                .RowCount = n + 1
                With .Cells(0, 0, 0, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Hdr_Back
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .Font = EZQ_Font.HdrFontSmallBold
                End With
                For iCol As Integer = 0 To sHdr.Count - 1
                    .Cells(0, iCol).Text = sHdr(iCol)
                    For j As Integer = 0 To n - 1
                        .Cells(j + 1, iCol).CellType = NumType(If(iRow(iCol) <= 1, iDpY + 1, iDpX))
                        ' A proposal of 0 means none was entered.
                        If iRow(iCol) > 0 Or dGrafProjSav(0, j) <> 0.0 Then .Cells(j + 1, iCol).Value = dGrafProjSav(iRow(iCol), j)
                    Next
                Next
                For j As Integer = 0 To n - 1
                    .Cells(j + 1, .ColumnCount - 1).Value = j + 1
                Next
                .Columns(.ColumnCount - 1).Visible = False
                If n > 0 Then
                    With .Cells(1, 0, n, .ColumnCount - 1)
                        .Locked = True
                        .BackColor = EZQ_Color.Info_Back
                        .Font = EZQ_Font.OutputFontSmall
                    End With
                    .SetActiveCell(1, 0)
                End If
            End With
            SizeRowsAndCols(EZQforms.ProjSaves.spdProjSaves.Sheets(0), False, 1.1F, 1.1F)
            With EZQforms.ProjSaves : .Width = Math.Max(.Width, .Width - .Panel2.Width + GetSheetWidth(.spdProjSaves, .spdProjSaves.Sheets(0)) + 10) : End With
            EZQforms.ProjSaves.btnDel.Enabled = False
            DisablePredecessorForm(CallingForm)
            EZQforms.ProjSaves.ShowDialog()
            EZQforms.ProjSaves = Nothing
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ViewClearSavedPoints")
        End Try
    End Sub

#End Region

#Region "Production break and design change page"

    ''' <summary>
    ''' Lists the lots to pick the break from and words the page for a production break (AppId 6)
    ''' or a design change (AppId 8).
    ''' </summary>
    Friend Sub SetSpecsPage_BrkPnt_DesignChange()
        Try
            With EZQforms.ImpCrvForm
                Dim sWhat As String = If(ImpCrv_Inf.AppId = 8, "design change", "production break")
                .lbl_UnitsPreceding.Text = "Enter or select the cumulative units preceding the " & sWhat & "." &
                    vbCrLf & "For a graph of the lot data itself, click the graph data button."
                .grpbx_UnitPreceding.Text = "Units preceding " & If(ImpCrv_Inf.AppId = 8, "change", "break")
                .lblBrkPnt_1.Text = If(ImpCrv_Inf.AppId = 8, "Lots before change", "Lots preceding break")
                .lblBrkPnt_2.Text = If(ImpCrv_Inf.AppId = 8, "Lots after change", "Lots following break")
                .pnl_DesignChangeSpecs.Visible = ImpCrv_Inf.AppId = 8
                .DataGridView_Lots.Rows.Clear()
                If ICLotData IsNot Nothing Then
                    For i As Integer = 0 To ICLotData.Length - 1
                        .DataGridView_Lots.Rows.Add((i + 1).ToString, ICLotData(i).Ennd.ToString)
                    Next
                End If
                .BreakPoint_DesignChange_Spec_Handler()
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetSpecsPage_BrkPnt_DesignChange")
        End Try
    End Sub

    ''' <summary>
    ''' True when lots lie on both sides of the break: nAll counts the lots that begin before it,
    ''' nIncr those that begin at or after it (the fits' own split).
    ''' </summary>
    Friend Function bBrkPntOK(ByVal dLot As Double, ByRef nAll As Integer, ByRef nIncr As Integer) As Boolean
        nAll = 0 : nIncr = 0
        If ICLotData Is Nothing Then Return False
        For i As Integer = 0 To ICLotData.Length - 1
            If ICLotData(i).Bgn < dLot Then nAll += 1 Else nIncr += 1
        Next
        Return nAll > 0 And nIncr > 0
    End Function

    ''' <summary>
    ''' Opens the parts of the design change page that the checked options need, words its prompt
    ''' and sets the model they make.
    ''' </summary>
    Friend Sub SetDesChgQueryText()
        With EZQforms.ImpCrvForm
            Dim bSpecU As Boolean = .chkDeletedWork.Checked And .btnSpecifyUnChgdWork.Checked
            Dim bSpecA As Boolean = .chkAddedWork.Checked And .btnSpecifyAddedWork.Checked
            .pnlDeletedWork.Enabled = .chkDeletedWork.Checked
            .pnlAddedWork.Enabled = .chkAddedWork.Checked
            .pnlUnChgdHours.Enabled = bSpecU
            .pnlAddedHours.Enabled = bSpecA
            .pnlOrigHours.Enabled = bSpecU Or bSpecA
            If Not (.chkDeletedWork.Checked Or .chkAddedWork.Checked) Then
                .lbl_DesignChangeDetails.Text = "Describe the design change in terms of unchanged and added work"
            ElseIf bSpecU Or bSpecA Then
                .lbl_DesignChangeDetails.Text = "Enter the original standard hours and the " &
                    If(bSpecU, If(bSpecA, "unchanged and added", "unchanged"), "added") & " standard hours"
            Else
                .lbl_DesignChangeDetails.Text = "The unchanged and added work will be computed from the lot data"
            End If
        End With
        ImprovementModel_ID()
    End Sub

    ''' <summary>
    ''' Checks the break point and, for a design change, the specified work shares, then stores the
    ''' break point with the model; a new break point voids the model's fit.
    ''' </summary>
    Friend Function AdvanceTo_Break_DesignChange(ByVal bNext As Boolean) As Boolean
        Dim sMsg As String = String.Empty
        Dim dLot As Double
        Dim nAll, nIncr As Integer
        Try
            With EZQforms.ImpCrvForm
                If ImpCrv_Inf.AppId = 8 Then ImprovementModel_ID()
                Dim iMdl As Integer = ImpCrv_Inf.Model
                If Not Double.TryParse(.txtBrkPnt.Text, dLot) OrElse Not bBrkPntOK(dLot, nAll, nIncr) Then
                    sMsg = "Enter or select a number of units preceding the " & If(ImpCrv_Inf.AppId = 8, "design change", "break") &
                           " that leaves at least one lot on each side of it."
                ElseIf iID(iMdl, 2) <> 0 And .lblWorkPct_unchg.Text = String.Empty Then
                    sMsg = "Enter the original and the unchanged standard hours."
                ElseIf iID(iMdl, 3) <> 0 And .lblWorkPct_added.Text = String.Empty Then
                    sMsg = "Enter the original and the added standard hours."
                End If
                If sMsg <> String.Empty Then
                    If bNext Then Display_Dialog(sMsg, sTitle, "/O")
                    Return False
                End If
                If ICStats(iMdl).BrkPnt <> dLot Then
                    ClearImprovementModelStats(iMdl)
                    ICStats(iMdl).BrkPnt = dLot
                End If
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "AdvanceTo_Break_DesignChange")
            Return False
        End Try
    End Function

#End Region

End Module
