' Builds the equation and R-squared text box on the Excel chart oCht and prepares the coordinate
' arrays that the chart series are drawn from. bSetUpGraphXL copies the chosen model's
' coefficients from ICStats into Eqn. It also fills HstGrf, BarGrf, PrjGrf and PrpGrf from
' ICLotData and dGrafProjSav. ShowEqnRsq later reads Eqn to compose the label text, records a
' formatting flag for each character in a parallel array, then applies those flags through the
' Excel Characters API. The remaining routines set default graph margins and worksheet columns,
' place the options form, and copy GraphOptions into that form's controls.
Imports Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Partial Module Graphing

    'Margin percentages to accomodate displaying equations, R-Squares, etc.

    Friend Sub ShowEqnRsq(ByVal iD As Integer)
        'iD =  1 - Eqn
        'iD =  2 - Rsq
        'iD =  3 - both
        Try
            ' Nothing can be labelled until a chart exists, so the routine returns quietly instead
            ' of raising an error.
            If IsNothing(oCht) Then Exit Sub
            ' iSuperScripted holds one formatting flag per zero-based character of sString: 0
            ' plain, 1 superscript, 2 bold italic, 3 bold. The text is built and flagged first,
            ' then the flags are applied to the text box in one pass at the end.
            Dim iSuperScripted(200) As Int32, hPlace As Int32, A As Single, B As Single, C As Single

            Dim iCount As Int32, iStart As Int32, j As Int32
            Dim sString As String = String.Empty, sA = String.Empty

            Dim iType As Int32 = ImpCrv_Inf.Model
            Dim blnEqnExists As Boolean = False
            Dim sLabelEqnRsq As String = "EqnRsq"
            Dim bEqn As Boolean
            Dim bRsq As Boolean

            ' When the options form is open, its check boxes decide what is shown. Only the
            ' item(s) named by iD are written back to GraphOptions, so iD = 1 stores bEqn but
            ' leaves the stored bRsq unchanged. When the form is closed, the stored settings are
            ' used.
            If FormExists(EZQforms.GraphOptions) Then
                bEqn = (EZQforms.GraphOptions.chkEqn.CheckState = CheckState.Checked)
                bRsq = (EZQforms.GraphOptions.chkRsq.CheckState = CheckState.Checked)
                If iD = 1 Or iD = 3 Then GraphOptions.bEqn = bEqn
                If iD = 2 Or iD = 3 Then GraphOptions.bRsq = bRsq
            Else
                bEqn = GraphOptions.bEqn
                bRsq = GraphOptions.bRsq
            End If

            'Determine if the equation and RSQ textbox exist
            For Each objShape As Microsoft.Office.Interop.Excel.Shape In oCht.Shapes
                ' If the label already exists and both items are turned off, it is hidden and the
                ' routine ends without rebuilding the text. If the label does not exist yet,
                ' execution continues and a box is created below even when the text ends up empty.
                If objShape.Name = sLabelEqnRsq Then
                    If Not (bEqn Or bRsq) Then
                        objShape.Visible = Office.MsoTriState.msoFalse
                        Exit Sub
                    End If
                    blnEqnExists = True
                    objShape.Visible = Office.MsoTriState.msoTrue
                    Exit For
                End If
            Next

            'Compute equation
            If bEqn Then
                A = CType(Eqn.A1, Single)
                B = CType(Eqn.B1, Single)
                sA = Make_sA(CType(Eqn.A1, Single))
                Select Case iType
                    Case 1
                        ' Model 1 writes two lines, A·X^(B+1) minus A·(X-1)^(B+1). iCount is the
                        ' 1-based position of the first exponent character and iStart that of the
                        ' last. For example, with sA = "2.5" and B = 2, the text "Y' =    2.5X" is
                        ' 12 long, so iCount = 13; appending "3" gives iStart = 13, and index 12
                        ' is flagged as superscript.
                        sString = "Y' =    " & sA & "X"
                        iCount = Len(sString) + 1
                        sString += sOutput(Str(B + 1))
                        iStart = sString.Length
                        SetSuperScriptF(iSuperScripted, iCount, iStart)
                        sString += vbLf & "         - " & sA & "(X-1)"
                        iCount = sString.Length + 1
                        sString += sOutput(Str(B + 1))
                        iStart = sString.Length
                        SetSuperScriptF(iSuperScripted, iCount, iStart)
                    ' Models 2 to 5 share one line, A·X^B. Model 4 writes X as (X-CZ), model 3 as
                    ' (X+C), and models 2 and 5 as a plain X. The exponent is flagged after the X
                    ' term is complete, so that it sits after the closing parenthesis.
                    Case 2, 3, 4, 5
                        sString = "Y = " & sA
                        C = CType(Eqn.C, Single)
                        If iType = 4 Then
                            sString += "(X-" & sOutput(Str(C)) & "Z)"
                        ElseIf iType = 3 Then
                            sString += "(X+" & sOutput(Str(C)) & ")"
                        Else
                            sString += "X"
                        End If
                        iCount = sString.Length + 1
                        sString = sString & sOutput(Str(B))
                        iStart = sString.Length
                        SetSuperScriptF(iSuperScripted, iCount, iStart)
                        If iType = 6 Then
                            sString += " + " & sOutput(Str(C)) & "Z"
                        End If
                    Case 6
                        C = CType(Eqn.C, Single)
                        ' The sign is written as text and only |C| is printed, so C = 2 yields "Y'
                        ' = Y - 2Z" and C = -2 yields "Y' = Y + 2Z", never a doubled sign.
                        If C > 0 Then
                            sString = "Y' = Y - "
                        Else
                            sString = "Y' = Y + "
                        End If
                        sString += sOutput(Str(Math.Abs(C))) & "Z  = " & sA & "X"
                        iCount = sString.Length + 1
                        sString = sString & sOutput(Str(B))
                        iStart = sString.Length
                        SetSuperScriptF(iSuperScripted, iCount, iStart)
                    ' Models 7 to 20 start with A1·X^B on the first line and then add terms on
                    ' further lines. C takes B2 and serves as the exponent of the break-point
                    ' term. BrkPnt comes from the statistics of the current model.
                    Case 7 To 20
                        A = CType(Eqn.A2, Single)
                        C = CType(Eqn.B2, Single)
                        A = CType(Eqn.A3, Single)
                        Dim BrkPnt As Single = CType(ICStats(iType).BrkPnt, Single)
                        sString = "Y =    " & sA & "X"
                        iCount = sString.Length + 1
                        ' This exponent is trimmed directly rather than passed through sOutput, so
                        ' it keeps the text Str produced.
                        sString += Trim(Str(B))
                        iStart = sString.Length
                        SetSuperScriptF(iSuperScripted, iCount, iStart)
                        Select Case iType
                            ' Models 7 and 8 weight the first term by (1-Z) and add A2·X^B·Z. Both
                            ' terms reuse the exponent B.
                            Case 7, 8
                                sA = Make_sA(CType(Eqn.A2, Single))
                                sString += "(1-Z)" & vbLf & "      + " & sA _
                                    & "X"
                                iCount = sString.Length + 1
                                sString += sOutput(Str(B))
                                iStart = sString.Length
                                SetSuperScriptF(iSuperScripted, iCount, iStart)
                                sString += "Z"
                            ' Models 9 to 12 add A3·(X-BrkPnt)^B2·Z on a second line.
                            Case 9 To 12
                                sA = Make_sA(CType(Eqn.A3, Single))
                                sString += vbLf & "      + " & sA _
                                    & "(X-" & sOutput(Str(BrkPnt)) & ")"
                                iCount = sString.Length + 1
                                sString += sOutput(Str(C))
                                iStart = sString.Length
                                SetSuperScriptF(iSuperScripted, iCount, iStart)
                                sString += "Z"
                            ' Models 13 to 20 combine both forms into three lines: the (1-Z)
                            ' weighted term, the A2·X^B·Z term and the A3 break-point term.
                            Case 13 To 20
                                sA = Make_sA(CType(Eqn.A2, Single))
                                sString += "(1-Z)" & vbLf & "      + " & sA _
                                    & "X"
                                iCount = sString.Length + 1
                                sString += sOutput(Str(B))
                                iStart = sString.Length
                                SetSuperScriptF(iSuperScripted, iCount, iStart)
                                sString += "Z" & vbLf & "      + "
                                sA = Make_sA(CType(Eqn.A3, Single))
                                sString = sString & sA _
                                    & "(X-" & sOutput(Str(BrkPnt)) & ")"
                                iCount = sString.Length + 1
                                sString += sOutput(Str(C))
                                iStart = sString.Length
                                SetSuperScriptF(iSuperScripted, iCount, iStart)
                                sString += "Z"
                            Case Else
                        End Select
                    Case Else
                End Select

                'Bold and topic addtions
                If sString.Length > 0 Then
                    ' Each occurrence of Z, X and Y in the finished equation is flagged bold
                    ' italic, one character at a time. IndexOf restarts one past each hit, and the
                    ' loop ends when no further hit is found or the search start passes the last
                    ' character.
                    iCount = 0
                    While iCount > -1 And iCount <= sString.Length - 1
                        iCount = sString.IndexOf("Z", iCount)
                        If iCount > -1 Then
                            SetBoldItalicScriptF(iSuperScripted, iCount, iCount)
                            iCount += 1
                        End If
                    End While
                    iCount = 0
                    While iCount > -1 And iCount <= sString.Length - 1
                        iCount = sString.IndexOf("X", iCount)
                        If iCount > -1 Then
                            SetBoldItalicScriptF(iSuperScripted, iCount, iCount)
                            iCount += 1
                        End If
                    End While
                    iCount = 0
                    While iCount > -1 And iCount <= sString.Length - 1
                        iCount = sString.IndexOf("Y", iCount)
                        If iCount > -1 Then
                            SetBoldItalicScriptF(iSuperScripted, iCount, iCount)
                            iCount += 1
                        End If
                    End While
                End If
            End If
            'Compute RSQ
            If bRsq Then
                ' The R-squared line goes on its own line when an equation precedes it. The "2" is
                ' flagged superscript through the same 1-based convention, and the value is
                ' rounded to six decimal places before being printed.
                If sString.Length = 0 Then
                    sString = "R"
                Else
                    sString = sString & vbLf & "R"
                End If
                iCount = sString.Length + 1
                sString += "2"
                hPlace = Len(sString)
                SetSuperScriptF(iSuperScripted, iCount, iCount)
                iCount = iCount + 1
                iStart = iCount
                sString = sString & ":  " & Trim(Str(Math.Round(Eqn.Rsq, 6)))
                ' SetBoldScriptF takes zero-based indices, so the flag lands at zero-based
                ' position iCount, one past where the 1-based iCount would point in
                ' SetSuperScriptF.
                SetBoldScriptF(iSuperScripted, iCount, iStart)
            End If

            'Locat or Create EqnRsq Busy textbox (To be used with limit label)
            If Not blnEqnExists Then
                ' The box is created at a nominal size and given the fixed name, so that later
                ' calls find it in the shape loop and reuse it instead of adding another box.
                oCht.Shapes.AddTextbox _
                        (Office.MsoTextOrientation.msoTextOrientationHorizontal, 1, 1, 40, 20).Name = sLabelEqnRsq
            End If
            With oCht.Shapes.Item(sLabelEqnRsq)
                .TextFrame.Characters.Text = sString
                ' AutoSize must run before Left is computed, because the right-alignment subtracts
                ' the box's resulting width from the plot area's right edge, leaving the box flush
                ' with the plot area's top-right corner.
                .TextFrame.AutoSize = True
                .Top = CType(oCht.PlotArea.Top, Single)
                .Left = CType(oCht.PlotArea.Left + oCht.PlotArea.Width - .Width, Single)
                ' Free floating keeps the box from moving or resizing with the underlying cells.
                .Placement = XlPlacement.xlFreeFloating
            End With

            'Assign character formatting
            If sString.Length > 0 Then
                With oCht.Shapes.Item(sLabelEqnRsq).TextFrame
                    ' All character formatting is reset first, because the reused box may still
                    ' carry flags from a previous text of a different length.
                    .Characters.Font.Size = 13
                    .Characters.Font.Superscript = False
                    .Characters.Font.Subscript = False
                    .Characters.Font.Bold = False
                    .Characters.Font.Italic = False
                    For j = 0 To sString.Length - 1
                        If CType(sString.Chars(j), String) <> "" Then
                            Select Case iSuperScripted(j)
                                Case 1
                                    ' Excel Characters positions are 1-based, so flag index j maps
                                    ' to character j + 1.
                                    .Characters(j + 1, 1).Font.Superscript = True
                                    .Characters(j + 1, 1).Font.Size = 13
                                Case -1
                                    .Characters(j + 1, 1).Font.Subscript = True
                                    .Characters(j + 1, 1).Font.Size = 12
                                Case 2
                                    .Characters(j + 1, 1).Font.Bold = True
                                    .Characters(j + 1, 1).Font.Italic = True
                                Case 3
                                    .Characters(j + 1, 1).Font.Bold = True
                            End Select
                        End If
                    Next j
                End With
            End If
        Catch ex As Exception
            ' Errors are reported and swallowed, so the caller continues with the label left in
            ' whatever state it had reached.
            Display_Error(ex.Message, Err.Number, "ShowEqnRsq")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Numeric text is parsed and reformatted with Str, then trimmed to drop the leading space Str
    ''' adds for non-negative numbers, so Str(2) = " 2" becomes "2". Non-numeric text is only
    ''' trimmed.
    ''' </summary>
    Private Function sOutput(ByVal sOut As String) As String
        If IsNumeric(sOut) Then
            sOutput = Str(Val(sOut)).Trim
        Else
            sOutput = sOut.Trim
        End If
    End Function

    ''' <summary>
    ''' A coefficient printed in exponential form, such as Str(0.000015) = "1.5E-05", is wrapped as
    ''' "(1.5E-05)" so that the following X or exponent does not run into the mantissa.
    ''' </summary>
    Private Function Make_sA(ByVal A As Single) As String
        Make_sA = sOutput(Str(A))
        Dim x As Integer = Make_sA.IndexOf("E")
        If x >= 0 Then Make_sA = "(" & Make_sA & ")"
        Return Make_sA
    End Function

    ''' <summary>
    ''' i and j are inclusive 1-based character positions, matching the Len + 1 values built in
    ''' ShowEqnRsq, so each is reduced by one to index the zero-based flag array.
    ''' </summary>
    Private Sub SetSuperScriptF(ByRef F() As Integer, ByVal i As Int32, ByVal j As Int32)
        For k As Int32 = i To j
            F(k - 1) = 1
        Next
    End Sub

    ''' <summary>
    ''' Unlike SetSuperScriptF, i and j are already zero-based indices, as returned by IndexOf.
    ''' </summary>
    Private Sub SetBoldItalicScriptF(ByRef F() As Integer, ByVal i As Int32, ByVal j As Int32)
        For k As Int32 = i To j
            F(k) = 2
        Next
    End Sub

    ''' <summary>
    ''' Takes zero-based indices like SetBoldItalicScriptF.
    ''' </summary>
    Private Sub SetBoldScriptF(ByRef F() As Integer, ByVal i As Int32, ByVal j As Int32)
        For k As Int32 = i To j
            F(k) = 3
        Next
    End Sub

    ''' <summary>
    ''' Places the options form at the bottom-left corner of the curve form, inset by 2 pixels. With
    ''' the curve form at (100, 50) and 600 high, and an options form 200 high, the result is (102,
    ''' 448).
    ''' </summary>
    Friend Sub PositionGraphOptions(ByRef frm As GraphOptions_form)
        Try
            With EZQforms.ImpCrvForm
                Dim p As System.Drawing.Point = .Location
                p.Y += .Height - frm.Height - 2
                p.X += 2
                frm.Location = p
            End With
        Catch
            ' If positioning fails, the form falls back to the curve form's top-left corner.
            frm.Location = EZQforms.ImpCrvForm.Location
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only after an exception has been reported. Every bar is stored as four corner
    ''' points, (Bgn, 0), (Bgn, h), (Ennd, h) and (Ennd, 0), which trace an open rectangle.
    ''' </summary>
    Private Function bSetUpGraphXL(ByVal sGraphEq As String) As Boolean
        Dim bSlopeZero As Boolean, iCount As Int32, iStype As Int32
        Dim dMPx As Double, dMPy As Double, dAdj As Double
        Try

            Dim nCnt As Integer = ICLotData.Length
            ' ReDim without Preserve clears any earlier contents, so every call rebuilds the
            ' arrays from scratch.
            ReDim HstGrf(nCnt - 1)                               'Redimension History X/Y array
            ReDim BarGrf(nCnt - 1, 3)                         'Redimension History bar X/Y array
            If bShowProj Then
                ' With projections shown, BarGrf is enlarged to hold the history bars followed by
                ' one bar per projection column of dGrafProjSav, and it gains a fifth corner slot.
                ReDim BarGrf(nCnt - 1 + dGrafProjSav.GetLength(1), 4)
            End If

            With Eqn
                .yName = "Hours/Unit"
                .xName = "Cumulative Units"
            End With

            ' The raw lot data graph plots averages without any model coefficients, so Eqn keeps
            ' whatever coefficients it held before.
            If sGraphEq = "Lot Data" Then          'Lot Data graph being requested
                For iCount = 0 To nCnt - 1
                    HstGrf(iCount).Y = ICLotData(iCount).AvgHrs
                    HstGrf(iCount).X = LotMidPoint(-0.152, ICLotData(iCount).Bgn, ICLotData(iCount).Ennd) 'Place the X-Coordinate in the center
                    'of the very first bar; while plotting bars the 2nd bar 
                    'will begin where the last finished i.e. adjust the calcudated
                    'cumulates slightly to make the slope greater for spacing 
                    BarGrf(iCount, 0).Y = 0
                    BarGrf(iCount, 1).Y = ICLotData(iCount).AvgHrs
                    BarGrf(iCount, 2).Y = ICLotData(iCount).AvgHrs
                    BarGrf(iCount, 3).Y = 0
                    BarGrf(iCount, 0).X = ICLotData(iCount).Bgn
                    BarGrf(iCount, 1).X = ICLotData(iCount).Bgn
                    BarGrf(iCount, 2).X = ICLotData(iCount).Ennd
                    BarGrf(iCount, 3).X = ICLotData(iCount).Ennd
                Next

                'Labels
                sXVarName = Trim(Eqn.xName) & " (X)"
                sYVarName = Trim(Eqn.yName) & " (Y)"
                sGraphTitle = sGraphEq

            Else

                ' The selected model's coefficients are copied into Eqn here. ShowEqnRsq reads
                ' them from Eqn, so this branch must run before the label is built for a fitted
                ' graph.
                iStype = ImpCrv_Inf.Model
                With Eqn
                    .iType = iStype
                    .A1 = ICStats(iStype).A
                    .A2 = ICStats(iStype).A2
                    .A3 = ICStats(iStype).A3
                    .B1 = ICStats(iStype).B
                    .B2 = ICStats(iStype).B2
                    .C = ICStats(iStype).C
                    .Rsq = CType(ICStats(iStype).Rsq, Single)
                    bSlopeZero = Not ICStats(iStype).RegressAgain
                End With

                For iCount = 0 To nCnt - 1
                    dAdj = 0
                    ' When RegressAgain is false, X comes from MidPointForGraph, and model 6 also
                    ' subtracts C·PrdPerUnit from each lot's Y. Otherwise X is the plain midpoint,
                    ' so Bgn 1 and Ennd 10 give 5.5, and Y is unadjusted.
                    If bSlopeZero Then
                        If iStype = 6 Then dAdj = ICStats(iStype).C * ICLotData(iCount).PrdPerUnit
                        HstGrf(iCount).X = MidPointForGraph(ICLotData(iCount).Bgn, ICLotData(iCount).Ennd)
                    Else
                        HstGrf(iCount).X = (ICLotData(iCount).Bgn + ICLotData(iCount).Ennd) / 2 'Place the X-Coordinate in the center
                    End If
                    ' The point and the bar top share the same adjusted height, so the bar always
                    ' reaches the plotted point.
                    HstGrf(iCount).Y = ICLotData(iCount).AvgHrs - dAdj
                    BarGrf(iCount, 0).Y = 0
                    BarGrf(iCount, 1).Y = ICLotData(iCount).AvgHrs - dAdj
                    BarGrf(iCount, 2).Y = ICLotData(iCount).AvgHrs - dAdj
                    BarGrf(iCount, 3).Y = 0
                    BarGrf(iCount, 0).X = ICLotData(iCount).Bgn
                    BarGrf(iCount, 1).X = ICLotData(iCount).Bgn
                    BarGrf(iCount, 2).X = ICLotData(iCount).Ennd
                    BarGrf(iCount, 3).X = ICLotData(iCount).Ennd
                Next

                sXVarName = Trim(Eqn.xName) & " (X)"
                sYVarName = Trim(Eqn.yName) & " (Y)"
                ' Models 1 and 6 plot a transformed Y', so the axis label matches the Y' used in
                ' their equation text.
                If iStype = 1 Or iStype = 6 Then sYVarName = Trim(Eqn.yName) & " (Y')"
                sGraphTitle = sGraphEq

                If bShowProj Then
                    'Primitive projection
                    ReDim PrjGrf(dGrafProjSav.GetUpperBound(1)) : ReDim PrpGrf(dGrafProjSav.GetUpperBound(1))
                    Dim jProp As Int32 = -1
                    For iCount = 0 To dGrafProjSav.GetUpperBound(1)
                        dAdj = 0
                        dMPx = 0 : dMPy = -0
                        PrjGrf(iCount).X = dGrafProjSav(4, iCount)
                        ' Row 4 of dGrafProjSav gives the projection X, rows 2 and 3 give the
                        ' bar's begin and end, and row 5 is passed to dMP. The projection Y is
                        ' whatever dMPx holds after the call.
                        dMP(dMPx, dMPy, dGrafProjSav(2, iCount), dGrafProjSav(3, iCount), dGrafProjSav(5, iCount))
                        If iStype = 6 Then
                            ' For model 6, C·row5 is spread over the bar width. For example, C =
                            ' 2, row5 = 10 and a bar from 100 to 150 give 2·10/50 = 0.4, which is
                            ' subtracted.
                            dAdj = ICStats(iStype).C * dGrafProjSav(5, iCount) / (dGrafProjSav(3, iCount) - dGrafProjSav(2, iCount))
                            dMPx -= dAdj
                        End If
                        PrjGrf(iCount).Y = dMPx
                        ' Projection bars are stored after the nCnt history bars, at row iCount +
                        ' nCnt.
                        BarGrf(iCount + nCnt, 0).Y = 0
                        BarGrf(iCount + nCnt, 1).Y = PrjGrf(iCount).Y
                        BarGrf(iCount + nCnt, 2).Y = PrjGrf(iCount).Y
                        BarGrf(iCount + nCnt, 3).Y = 0
                        BarGrf(iCount + nCnt, 0).X = dGrafProjSav(2, iCount)
                        BarGrf(iCount + nCnt, 1).X = dGrafProjSav(2, iCount)
                        BarGrf(iCount + nCnt, 2).X = dGrafProjSav(3, iCount)
                        BarGrf(iCount + nCnt, 3).X = dGrafProjSav(3, iCount)

                        'Proposed projection
                        If bShowProp And dGrafProjSav(0, iCount) <> 0 Then
                            jProp += 1
                            PrpGrf(jProp).Y = dGrafProjSav(0, iCount) - dAdj
                            PrpGrf(jProp).X = PrjGrf(iCount).X
                        End If
                    Next
                    ' PrpGrf is trimmed to the jProp + 1 points actually filled. When none
                    ' qualify, jProp is -1 and the array becomes empty.
                    ReDim Preserve PrpGrf(jProp)
                Else
                    ' Without projections, both arrays are reset to a single default element.
                    ReDim PrjGrf(0) : ReDim PrpGrf(0)
                End If

            End If
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "bSetUpGraphXL")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets the shared graph defaults before a new chart is built and hides the two reset buttons
    ''' and Panel1a. It returns False only when an exception was reported.
    ''' </summary>
    Friend Function SetGraphingValues_general(ByRef frm As ImpCrv_form) As Boolean
        Try
            bXferChartToImage = True    'Default to permit transfer of the newly created chart to be added to the Word document for printing.
            bGraphingControlsHidden = False
            frm.cmdReset_0.Enabled = False
            frm.cmdReset_1.Enabled = False
            frm.cmdReset_0.Visible = False
            frm.cmdReset_1.Visible = False
            frm.Panel1a.Visible = False

            ' Each axis gets a 10 percent margin at both ends, leaving room for the equation and
            ' R-squared label.
            xPctLo = 10 : xPctHi = 10
            yPctLo = 10 : yPctHi = 10
            nIncPref = 6
            bCrossAtMinScale = True

            ' Each series gets its own worksheet column, with the letters two apart. The
            ' projection bars reuse the history-bar column.
            With sColXL
                .sData = "B"    'Cumulative units
                .sCrv = "D"     'Hist curve
                .sProj = "F"    'Projection curve
                .sProp = "H"    'Proposed track
                .sDatRng = "J"  'ShowDataRange
                .sDatBar = "L"    'Hist bars
                .sProjBar = .sDatBar 'Projection bars
            End With
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "SetGraphingValues_general")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Copies the stored GraphOptions into the options form's controls, and shows or hides each
    ''' series row according to whether that series is enabled.
    ''' </summary>
    Friend Sub SetGraphOptionsOnForm(ByRef frm As GraphOptions_form)
        Try
            With frm
                ' Carriage returns in stored titles are shown as the ¶ character, so that a
                ' multi-line title fits in a single-line text box.
                .txtTitle_Graf.Text = Replace(GraphOptions.sTitle, vbCr, Chr(182))
                .txtTitle_Y.Text = Replace(GraphOptions.sYAxisTitle, vbCr, Chr(182))
                .txtTitle_X.Text = Replace(GraphOptions.sXAxisTitle, vbCr, Chr(182))
                .txtLimX_Lo.Text = GraphOptions.dXLo.ToString
                .txtLimX_Hi.Text = GraphOptions.dXHi.ToString
                .txtLimY_Lo.Text = GraphOptions.dYLo.ToString
                .txtLimY_Hi.Text = GraphOptions.dYHi.ToString

                .chkTitle_Graph.Checked = GraphOptions.bChartTitle
                .chkLegend.Checked = GraphOptions.bLegend
                .chkAxisLbl_X.Checked = GraphOptions.bXAxisTitle
                .chkAxisLbl_Y.Checked = GraphOptions.bYAxisTitle
                .chkEqn.Checked = GraphOptions.bEqn
                .chkRsq.Checked = GraphOptions.bRsq
                .chkDataRng.Checked = GraphOptions.bDataRange
                ' A log option that is not available is forced unchecked as well as hidden and
                ' disabled, so a stale stored True cannot show through.
                If GraphOptions.bLogLinearEnable Then        'Added to assure control can be not checked.  Previously ignored. 9/26/2013
                    .chkLogLin.Checked = GraphOptions.bLogLinear
                Else
                    .chkLogLin.Checked = False
                    .chkLogLin.Visible = False
                    .chkLogLin.Enabled = False
                End If
                If GraphOptions.bXlogEnable Then
                    .chkLogFormX.Checked = GraphOptions.bXlog
                Else
                    .chkLogFormX.Checked = False
                    .chkLogFormX.Visible = False
                    .chkLogFormX.Enabled = False
                End If
                If GraphOptions.bYlogEnable Then
                    .chkLogFormY.Checked = GraphOptions.bYlog
                Else
                    .chkLogFormY.Checked = False
                    .chkLogFormY.Visible = False
                    .chkLogFormY.Enabled = False
                End If
                .chkGridMajor.Checked = GraphOptions.bShowGridLines
                .chkGridMinor.Checked = GraphOptions.bShowGridMinor

                ' Each series row is shown only when its series is enabled. After the name is
                ' filled in, txtSeries_LostFocus_Handler is called with that series.
                If DatHst.bEnable Then      'With the dot actually being filled
                    .chkSeries_Dat.Visible = True
                    .txtSeries_Dat.Visible = True
                    .chkSeries_Dat.Checked = GraphOptions.bShowSeriesDat
                    .txtSeries_Dat.Text = Replace(GraphOptions.sSeriesDatName, vbCr, Chr(182))
                    txtSeries_LostFocus_Handler(DatHst)

                Else ' UnExisting
                    .chkSeries_Dat.Visible = False
                    .txtSeries_Dat.Visible = False
                End If

                If CrvSrs.bEnable Then
                    .chkSeries_Crv.Visible = True
                    .txtSeries_Crv.Visible = True
                    .chkSeries_Crv.Checked = GraphOptions.bShowSeriesCrv
                    .txtSeries_Crv.Text = Replace(GraphOptions.sSeriesCrvName, vbCr, Chr(182))
                    txtSeries_LostFocus_Handler(CrvSrs)

                Else
                    .chkSeries_Crv.Visible = False
                    .txtSeries_Crv.Visible = False
                End If

                If CrvPrj.bEnable Then
                    .chkSeries_Prj.Visible = True
                    .txtSeries_Prj.Visible = True
                    .chkSeries_Prj.Checked = GraphOptions.bShowSeriesPrj
                    .txtSeries_Prj.Text = Replace(GraphOptions.sSeriesPrjName, vbCr, Chr(182))
                    txtSeries_LostFocus_Handler(CrvPrj)

                Else
                    .chkSeries_Prj.Visible = False
                    .txtSeries_Prj.Visible = False
                End If

                If KtrPrj.bEnable Then
                    .chkSeries_Ktr.Visible = True
                    .txtSeries_Ktr.Visible = True
                    .chkSeries_Ktr.Checked = GraphOptions.bShowSeriesPrp
                    .txtSeries_Ktr.Text = Replace(GraphOptions.sSeriesPrpName, vbCr, Chr(182))
                    txtSeries_LostFocus_Handler(KtrPrj)

                Else
                    .chkSeries_Ktr.Visible = False
                    .txtSeries_Ktr.Visible = False
                End If

                ' BarHst(0) stands in for all the history bars when deciding whether their row is
                ' shown.
                If BarHst(0).bEnable Then    'All BarHsts are enabled
                    .chkSeries_BarHst.Visible = True
                    .txtSeries_BarHst.Visible = True
                    .chkSeries_BarHst.Checked = GraphOptions.bShowHistSeriesBars
                    .txtSeries_BarHst.Text = Replace(GraphOptions.sSeriesHistBarsName, vbCr, Chr(182))
                    txtSeries_LostFocus_Handler(BarHst(0))

                Else
                    .chkSeries_BarHst.Visible = False
                    .txtSeries_BarHst.Visible = False
                End If

                ' The projection-bar row needs both projections turned on and BarPrj(0) enabled;
                ' failing either check hides it.
                If bShowProj Then
                    If BarPrj(0).bEnable Then
                        .chkSeries_BarPrj.Visible = True
                        .txtSeries_BarPrj.Visible = True
                        .chkSeries_BarPrj.Checked = GraphOptions.bShowProjSeriesBars
                        .txtSeries_BarPrj.Text = Replace(GraphOptions.sSeriesProjBarsName, vbCr, Chr(182))
                        txtSeries_LostFocus_Handler(BarPrj(0))

                    Else
                        .chkSeries_BarPrj.Visible = False
                        .txtSeries_BarPrj.Visible = False
                    End If
                Else
                    .chkSeries_BarPrj.Visible = False
                    .txtSeries_BarPrj.Visible = False
                End If

            End With
        Catch ex As Exception
            ' Errors are reported and the form keeps whatever values were already set.
            Display_Error(ex.Message, Err.Number, "SetGraphOptionsOnForm")
            Exit Sub
        End Try
    End Sub

End Module
