Imports System.IO
Imports EZQuantR
Imports Xunit

''' <summary>
''' One test per job of the regression program, each through the program's own handlers, and the
''' rules the jobs rest on. Hand-worked example: Y = 3, 5, 6, 9 at X = 1, 2, 3, 4 gives a = 1,
''' b = 1.9, SSE = 0.7, s = sqrt(0.35), R² = 18.05 / 18.75 and t(b) = 1.9 / (s / sqrt(5)).
''' </summary>
Public Class RegressionJobTests

    ''' <summary>
    ''' Four rows of Y then X, the class summary's example. From them Sxx = 5, Syy = 18.75, Sxy =
    ''' 9.5, mean X = 2.5 and mean Y = 5.75, the figures the assertions below are built from.
    ''' </summary>
    Private Shared ReadOnly Line4 As Double()() = {New Double() {3, 1}, New Double() {5, 2}, New Double() {6, 3}, New Double() {9, 4}}
    Private Shared ReadOnly Two As Double()() = {New Double() {10, 1, 5}, New Double() {12, 2, 4}, New Double() {15, 3, 4},
                                                 New Double() {20, 5, 3}, New Double() {22, 6, 2}, New Double() {25, 7, 2}}

    ''' <summary>
    ''' Scans one column from the top and returns the first row whose trimmed text begins with the
    ''' label, so a short label such as "Y" takes the earliest match. Returns -1 when no row
    ''' matches.
    ''' </summary>
    Private Shared Function RowOf(sh As FarPoint.Win.Spread.SheetView, col As Integer, label As String) As Integer
        For r As Integer = 0 To sh.RowCount - 1
            If sh.Cells(r, col).Text.Trim.StartsWith(label) Then Return r
        Next
        Return -1
    End Function

    <Fact>
    Public Sub Start_MainAndStartScreen_NewFile_About_RecentFileAfterRestart()
        ' A data file in the format the save test reads back: quoted header, column count, quoted
        ' labels, then Y,X rows. Once opened, the third data row lands in grid row 3, so Cells(3,
        ' 1) holds its X of 4.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ezqr_start.mul")
        File.WriteAllText(sFile, """EZ-Quant, Multiple Linear Regression Data""" & vbLf & "2" & vbLf & """Y"",""X""" & vbLf & "3,1" & vbLf & "5,2" & vbLf & "6,4" & vbLf)
        ' Written inside the timer handler on the UI thread and asserted only after RunUI has
        ' returned.
        Dim firstItem As String = Nothing, newTab As Integer = -1, listed As Boolean, reopened As Object = Nothing
        Dim runNo As Integer = 0
        ' The main form is disposed first so that Module1.Main builds its own. The loop then
        ' starts the program twice, and the second start must find the file the first start opened
        ' in its recent list.
        RunUI(Sub()
                  If EZQforms.Main IsNot Nothing Then EZQforms.Main.Dispose()
                  ' Polls every 200 ms until the start screen is up. It stops itself before
                  ' acting, so the loop must restart it before each run.
                  Dim script As New System.Windows.Forms.Timer With {.Interval = 200}
                  AddHandler script.Tick,
                      Sub()
                          If Not FormExists(EZQforms.InitOpen) OrElse Not EZQforms.InitOpen.Visible Then Return
                          script.Stop()
                          Try
                              With EZQforms.InitOpen
                                  ' First run: no file has been opened yet, and the list's first
                                  ' entry is recorded. A new data set is then started and the
                                  ' About box opened. Finally sFile is opened through the
                                  ' existing-file handler so that it enters the recent list.
                                  If runNo = 1 Then
                                      firstItem = CStr(.lstFiles.Items(0))
                                      CType(.grpAction.Controls.Find("optStartNewApp", True)(0), RadioButton).Checked = True
                                      ' Queued before the click, because UiDriver's closer timer
                                      ' answers the dialog the click raises with the next caption
                                      ' in Answers.
                                      Answers.Enqueue("&No")
                                      .btnOK.PerformClick()
                                      newTab = EZQforms.RegressForm.TabControl.SelectedIndex
                                      EZQforms.Main.mnuHelpAbout.PerformClick()
                                      EZQforms.RegressForm.Close()
                                      ExistingFileSelectionHandler("Reg", sFile)
                                  Else
                                      ' Second run: sFile must be listed, and opening it must
                                      ' bring back its data.
                                      listed = .lstFiles.Items.Contains(sFile)
                                      .lstFiles.SelectedItem = sFile
                                      If listed Then .btnOK.PerformClick()
                                      If listed Then reopened = EZQforms.RegressForm.spdData_Sheet1.Cells(3, 1).Value
                                  End If
                              End With
                          Finally
                              ' Cleared before closing, so the queued Yes meets the exit question
                              ' its comment names.
                              ProcFlags.NeedToSave = False
                              Answers.Enqueue("&Yes")     ' "Exit EZ-Quant?"
                              EZQforms.Main.Close()
                          End Try
                      End Sub
                  ' runNo is both the loop counter and the value the tick handler reads to choose
                  ' its script.
                  For runNo = 1 To 2
                      script.Start()
                      Module1.Main()
                  Next
              End Sub)
        Assert.Equal("More Files ...", firstItem)
        Assert.Equal(0, newTab)
        ' UiDriver captures the About form's version label into AboutVersion when it closes that
        ' box.
        Assert.Equal("Version " & gsAppVer, AboutVersion)
        Assert.True(listed)
        Assert.Equal(4.0, CDbl(reopened))
    End Sub

    <Fact>
    Public Sub File_SaveThenReopenFromTenthRecentItem()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ezqr_saved.mul")
        RunUI(Sub()
                  ' The label goes in row 0, the label row; the data rows start at row 1.
                  Dim f As Regress_form = NewDataSet(Two)
                  f.spdData_Sheet1.Cells(0, 0).Text = "Sales"
                  f.btnNext.PerformClick()
                  ' Sets the path the save writes to.
                  sEZQFile(0) = sFile
                  Save_EZQ_Regression_File(False)
                  ' Saving puts the path at the head of the recent-file list.
                  Assert.Equal(sFile, sFileList(0))
                  Dim lines As String() = File.ReadAllLines(sFile)
                  ' lines(1) is the column count (Y, X1, X2). lines(2) holds the labels, with X1's
                  ' default label untouched. lines(6) is the fourth data row, after the header,
                  ' count and label lines.
                  Assert.Equal("3", lines(1))
                  Assert.StartsWith("""Sales"",""Describe X1 here""", lines(2))
                  Assert.Equal("""20"",""5"",""3""", lines(6))
                  f.Close()

                  ' Slots 0 to 8 get paths that do not exist, so sFile sits in slot 9, the tenth
                  ' history entry, which mnuFileHistory_9 opens once ShowHistoryList rebuilds the
                  ' menu.
                  For i As Integer = 0 To 8
                      sFileList(i) = "/nowhere/f" & i & ".mul"
                  Next
                  sFileList(9) = sFile
                  ShowHistoryList()
                  EZQforms.Main.mnuFileHistory_9.PerformClick()
                  ' No dialog appeared, and the opened file moved from slot 9 to the head of the
                  ' list.
                  Assert.Empty(Said)
                  Assert.Equal(sFile, sFileList(0))
                  With EZQforms.RegressForm.spdData_Sheet1
                      Assert.Equal("Sales", .Cells(0, 0).Text)
                      ' Cells(5, 0) is Y of the fifth data row (22), and Cells(6, 2) is X2 of the
                      ' sixth (2).
                      Assert.Equal(22.0, CDbl(.Cells(5, 0).Value))
                      Assert.Equal(2.0, CDbl(.Cells(6, 2).Value))
                  End With
                  Assert.False(EZQforms.RegressForm.UpDown_NumberIndepedentVars.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub Next_DataChecks_FewerThanThreeRows_NonNumericCell()
        RunUI(Sub()
                  ' Only two data rows, so Next refuses with a single message and stays on the
                  ' data tab.
                  Dim f As Regress_form = NewDataSet(Line4(0), Line4(1))
                  f.btnNext.PerformClick()
                  Assert.Contains("three data points", Said.Single())
                  Assert.Equal(0, f.TabControl.SelectedIndex)

                  f = NewDataSet(Line4)
                  ' Third data row, X column. The message counts columns from 1, so grid column 1
                  ' appears as "Column 2". The active row moves to the bad row.
                  f.spdData_Sheet1.Cells(3, 1).Text = "3a"
                  f.btnNext.PerformClick()
                  Assert.Contains("row 3", Said.Single())
                  Assert.Contains("Column 2 contains non-numeric", Said.Single())
                  Assert.Equal(3, f.spdData_Sheet1.ActiveRowIndex)
                  Assert.Equal(0, f.TabControl.SelectedIndex)
              End Sub)
    End Sub

    <Fact>
    Public Sub Summary_Correlation_DoubleClickScatterplot_NextFormStartsClean()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  f.btnShowCorrCoeff.PerformClick()
                  ' r = Sxy / sqrt(Sxx Syy) = 9.5 / sqrt(5 * 18.75)
                  Dim sh = f.spdShow_Sheet1
                  ' The correlation sits in the second-last row, column 1: 9.5 / sqrt(93.75) ≈
                  ' 0.981.
                  Assert.Equal(9.5 / Math.Sqrt(5 * 18.75), CDbl(sh.Cells(sh.RowCount - 2, 1).Value), 6)
                  ' Mean of Y: (3 + 5 + 6 + 9) / 4 = 5.75, on the row under Y's default label.
                  Assert.Equal(5.75, CDbl(sh.Cells(RowOf(sh, 0, "Describe Y"), 1).Value), 9)
                  ' Double-clicking the correlation cell draws the scatterplot on tab 4 without
                  ' any message.
                  Handle_spdShow_DblClick(sh, sh.RowCount - 2, 1)
                  Assert.Empty(Said)
                  Assert.Equal(4, f.TabControl.SelectedIndex)
                  Assert.NotNull(f.Image1.Image)

                  ' The next data set starts with an empty return stack: Next leads to the hub.
                  f = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  Assert.Equal("Regression design and results", f.Text)
                  Assert.True(f.btnBack.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub Regression_LinearResults_MatchHandWorkedValues()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  f.btnShowRegrResults.PerformClick()
                  Assert.Empty(Said)
                  Assert.Equal(2, f.TabControl.SelectedIndex)
                  Dim sh = f.spdShow_Sheet1
                  ' a is in row 3 and b in row 4, column 2. The t of b in column 3 divides b by s
                  ' / sqrt(Sxx) = sqrt(0.35 / 5).
                  Assert.Equal(1.0, CDbl(sh.Cells(3, 2).Value), 9)
                  Assert.Equal(1.9, CDbl(sh.Cells(4, 2).Value), 9)
                  Assert.Equal(1.9 / Math.Sqrt(0.35 / 5), CDbl(sh.Cells(4, 3).Value), 6)
                  Dim r As Integer = RowOf(sh, 1, "R squared")
                  ' R² sits in the row below its label. Adjusted R² = 1 - (SSE / (n - 2)) / (SST /
                  ' (n - 1)) = 1 - 0.35 / 6.25 = 0.944.
                  Assert.Equal(18.05 / 18.75, CDbl(sh.Cells(r + 1, 1).Value), 9)
                  Assert.Equal(1 - (0.7 / 2) / (18.75 / 3), CDbl(sh.Cells(r + 1, 2).Value), 9)
                  Assert.Equal(Math.Sqrt(0.35), RegStats.dStdErr, 9)
                  ' F = SSR / (SSE / 2) = 18.05 / 0.35 ≈ 51.57, with 2 residual degrees of
                  ' freedom.
                  Assert.Equal((18.05 / 0.7) * 2, RegStats.dFCalc, 6)
                  Assert.Equal("Y = a + bX", sEquation())
              End Sub)
    End Sub

    <Fact>
    Public Sub Regression_ExponentialForm_RecoversCoefficients()
        ' Y = 2 * 3^X exactly: the log-linear fit gives a = 2 and b = 3.
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet({2.0, 0}, {6.0, 1}, {18.0, 2}, {54.0, 3})
                  f.btnNext.PerformClick()
                  ' X holds 0, so the X^b form, which takes the log of X, is not offered.
                  Assert.False(f.optCrvType_2.Enabled)
                  ' Chooses the exponential form, as the asserted equation shows. The test reads a
                  ' from Vbl(0) and b from Vbl(2).
                  f.optCrvType_1.Checked = True
                  f.btnShowRegrResults.PerformClick()
                  Assert.Equal(2.0, Vbl(0).dCoeff, 9)
                  Assert.Equal(3.0, Vbl(2).dCoeff, 9)
                  Assert.Equal("Y = a * b^X", sEquation())
              End Sub)
    End Sub

    <Fact>
    Public Sub Regression_SingularData_ShowsMessage()
        RunUI(Sub()
                  ' X2 is exactly twice X1, so the two columns are collinear. A single message
                  ' appears and the tab stays at 1.
                  Dim f As Regress_form = NewDataSet({1.0, 1, 2}, {2.0, 2, 4}, {4.0, 3, 6}, {3.0, 4, 8})
                  f.btnNext.PerformClick()
                  f.btnShowRegrResults.PerformClick()
                  Assert.Contains("perfect (or almost so) linear correlation", Said.Single())
                  Assert.Equal(1, f.TabControl.SelectedIndex)
              End Sub)
    End Sub

    <Fact>
    Public Sub DataGrid_ContextMenuCutPasteUndo()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  ' Focus, plus pumping messages, lets the grid own the active cell before the
                  ' menu items act on it.
                  f.spdData.Focus() : Pump(100)
                  ' Cuts Y = 9 of the fourth data row and pastes it over that row's X of 4. Undo
                  ' must restore the 4.
                  f.spdData_Sheet1.SetActiveCell(4, 0)
                  f.Cut_ToolStripMenuItem.PerformClick()
                  f.spdData_Sheet1.SetActiveCell(4, 1)
                  f.Paste_ToolStripMenuItem.PerformClick()
                  Assert.Equal({"", "9"}, {f.spdData_Sheet1.Cells(4, 0).Text, f.spdData_Sheet1.Cells(4, 1).Text})
                  f.Undo_ToolStripMenuItem.PerformClick()
                  Assert.Equal("4", f.spdData_Sheet1.Cells(4, 1).Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub DataGrid_TypedTextArrivesWhole()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.spdData.Focus() : Pump(100)
                  f.spdData_Sheet1.SetActiveCell(0, 0)
                  ' Each key as the message loop passes it on: the form's mnemonics and shortcuts first, then the grid.
                  For Each m As Message In "Invoice Cost".Select(Function(c) Message.Create(f.spdData.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)).
                                           Append(Message.Create(f.spdData.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
                      ' A message the pre-processing step does not consume goes straight to the
                      ' grid's window. No character, space or capital may be lost on the way.
                      If f.spdData.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then f.spdData.WindowTarget.OnMessage(m)
                  Next
                  Assert.Equal("Invoice Cost", f.spdData_Sheet1.Cells(0, 0).Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub Residuals_ShownAndSortedByDoubleClickedColumn()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  ' Fitted values are 1 + 1.9X. The third point fits 6.7 with residual 6 - 6.7 =
                  ' -0.7. The residuals are 0.1, 0.2, -0.7 and 0.4 in point order.
                  f.btnShowPctDiff.PerformClick()
                  Dim sh = f.spdShow_Sheet1
                  Assert.Equal(6.7, CDbl(sh.Cells(2, 2).Value), 9)
                  Assert.Equal(-0.7, CDbl(sh.Cells(2, 3).Value), 9)
                  ' Sorting by the residual column orders the points -0.7, 0.1, 0.2, 0.4, so
                  ' column 0 reads 3, 1, 2, 4 and the last row holds 0.4.
                  Handle_spdShow_DblClick(sh, 1, 3, True)
                  Assert.Equal({"3", "1", "2", "4"}, Enumerable.Range(0, 4).Select(Function(r) sh.Cells(r, 0).Text).ToArray())
                  Assert.Equal(0.4, CDbl(sh.Cells(3, 3).Value), 9)
              End Sub)
    End Sub

    <Fact>
    Public Sub Projection_PredictionLimits_SaveForGraph()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  f.btnProj.PerformClick()
                  f.chkPredIntvl.Checked = True
                  Dim sh = f.spdShow_Proj_Sheet1
                  ' Projects at X = 5: Y = 1 + 1.9 × 5 = 10.5.
                  sh.Cells(1, 3).Value = 5
                  sh.Cells(RowOf(sh, 1, "Enter Confidence"), 3).Value = 95
                  Dim t As Double = CDbl(sh.Cells(RowOf(sh, 1, "T value"), 3).Value)
                  ' s * sqrt(1 + 1/n + (5 - 2.5)² / Sxx) = sqrt(0.35 * 2.5)
                  Dim se As Double = CDbl(sh.Cells(RowOf(sh, 1, "Std error"), 3).Value)
                  Assert.Equal(10.5, CDbl(sh.Cells(RowOf(sh, 1, "Y"), 4).Value), 9)
                  ' Two-sided t at 95% with n - 2 = 2 degrees of freedom is 4.303.
                  Assert.Equal(4.303, t, 2)
                  ' 1 + 1/4 + 2.5² / 5 = 2.5, so the prediction error is sqrt(0.35 × 2.5).
                  Assert.Equal(Math.Sqrt(0.35 * 2.5), se, 9)
                  Assert.Equal(10.5 + t * se, CDbl(sh.Cells(RowOf(sh, 1, "Upper Limit"), 4).Value), 9)
                  Assert.Equal(10.5 - t * se, CDbl(sh.Cells(RowOf(sh, 1, "Lower Limit"), 4).Value), 9)
                  f.btnSaveForGraph.PerformClick()
                  ' After one saved projection, the second dimension of dGrafProjSav runs to 1,
                  ' and (1, 1) holds the projected 10.5.
                  Assert.Equal(1, dGrafProjSav.GetUpperBound(1))
                  Assert.Equal(10.5, dGrafProjSav(1, 1), 9)
                  Assert.True(f.btnGraph_Proj.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub Projection_TermLabelsFollowEquation()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Two)
                  f.btnNext.PerformClick()
                  ' With X1 dropped, only X2 remains, so the equation and the projection's term
                  ' labels name X2.
                  f.chkIndVar_1.Checked = False
                  f.btnProj.PerformClick()
                  Assert.Equal("Y = a + bX2", sEquation())
                  Assert.StartsWith("X2 is", f.spdShow_Proj_Sheet1.Cells(1, 1).Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub Graph_ChooseVariable_CancelThenPick_OnASecondForm()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  f.btnShowGraph.PerformClick()
                  ' A graph is first drawn on the Line4 form. The rest runs on a new form built
                  ' from Two, so the picture box must belong to the new form.
                  f = NewDataSet(Two)
                  f.btnNext.PerformClick()
                  ' -1 makes UiDriver cancel the chooser. Nothing is drawn, the tab stays at 1,
                  ' and the chooser reference is cleared.
                  GraphPick = -1
                  f.btnShowGraph.PerformClick()
                  Assert.Equal(1, f.TabControl.SelectedIndex)
                  Assert.Null(EZQforms.ChooseGraph)
                  ' Picks the chooser's option in layout row 1, which the test expects to set
                  ' iGraphVar to 2.
                  GraphPick = 1
                  f.btnShowGraph.PerformClick()
                  Assert.Empty(Said)
                  Assert.Equal(2, iGraphVar)
                  Assert.Equal(4, f.TabControl.SelectedIndex)
                  Assert.Same(f.Image1, PicBox_Graph)
                  Assert.NotNull(f.Image1.Image)
                  Assert.True(f.Enabled)
                  Assert.True(f.btnBack.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub Excel_ResultsGridSentThroughRouter()
        RunUI(Sub()
                  Dim f As Regress_form = NewDataSet(Line4)
                  f.btnNext.PerformClick()
                  f.btnShowRegrResults.PerformClick()
                  ' Calls the Excel menu handler directly, then confirms the router. The sent
                  ' sheet is searched for the "R squared" label in its first 40 rows and 8
                  ' columns.
                  EZQforms.Main.mnuFilePrintXL_Click(Nothing, EventArgs.Empty)
                  EZQforms.XLRouter.btnOK.PerformClick()
                  Assert.Empty(Said)
                  Dim ws = CType(MyExcel.ActiveWorkbook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
                  Dim found As Boolean = False
                  For r As Integer = 1 To 40
                      For c As Integer = 1 To 8
                          If CStr(CType(ws.Cells(r, c), Microsoft.Office.Interop.Excel.Range).Value) = "R squared" Then found = True
                      Next
                  Next
                  Assert.True(found)
              End Sub)
    End Sub

End Class

