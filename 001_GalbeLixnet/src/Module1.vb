Imports FarPoint.Win.Spread

Module Module1

#Region "     DECLARATIONS       =================================================================================="
    ''' <summary>
    ''' Holds the one live instance of each form. FormLoadedOK is read right after an ImpCrv_form is
    ''' built.
    ''' </summary>
    Friend Structure EZQform
        Public Main As Main_form
        Public InitOpen As InitOpen_form
        Public DialogMsg As Dialog_form
        Public ProcessMsg As ProcessMsg_form
        Public XLRouter As XLRouter_form
        Public ImpCrvForm As ImpCrv_form
        Public ProjSaves As ProjSaves_form
        Public GraphOptions As GraphOptions_form
        Public FormLoadedOK As Boolean
    End Structure
    Friend EZQforms As EZQform
    Friend Deactivate_MainForm_Tool_Edit_strips As Boolean

    ''' <summary>
    ''' Model numbers 1 to 20 index ICStats. Biexp lies outside them.
    ''' </summary>
    Friend Enum ImpCrv_Mdl
        Biexp = 99
    End Enum

    ''' <summary>
    ''' AppId is the procedure picked on the start screen (1 to 8); Model the curve being fitted.
    ''' </summary>
    Friend Structure ImpCrvInfo
        Public AppId As Integer
        Public Model As Integer
        Public PrecursorModel As Integer
    End Structure
    Friend ImpCrv_Inf As ImpCrvInfo

    ''' <summary>
    ''' Fit results of one model; ICStats is indexed by model number.
    ''' </summary>
    Friend Structure ImpCrvStats
        Public A As Double
        Public A2 As Double
        Public A3 As Double
        Public Alog As Double
        Public A_DisplayLog As Boolean
        Public B As Double
        Public B2 As Double
        Public BrkPnt As Double
        Public C As Double
        Public CompAssure As Double
        Public CompAssure2 As Double
        Public CompAssure3 As Double
        Public DFParm As Double
        Public DFRes As Double
        Public FCalc As Double
        Public FCalc2 As Double
        Public FCalc3 As Double
        Public Rsq As Double
        Public SSE As Double
        Public SSEL As Double
        Public RegressAgain As Boolean
        Public Err As Integer
        Public DateTime As String
    End Structure
    Friend ICStats() As ImpCrvStats
    ''' <summary>
    ''' The value each ICStats entry is cleared to.
    ''' </summary>
    Friend ICStats_Reset As ImpCrvStats

    ''' <summary>
    ''' One lot of data: begin and end units, units in lot, hours per unit, periods.
    ''' </summary>
    Friend Structure LotData
        Public Bgn As Double
        Public Ennd As Double
        Public Units As Double
        Public AvgHrs As Double
        Public Prds As Double
        Public PrdPerUnit As Double
        Public Wt As Double
    End Structure
    Friend ICLotData() As LotData

    Friend Structure YStatistics
        Public AvgLogY As Double
        Public AvgY As Double
        Public SST As Double
        Public SSTL As Double
    End Structure
    Friend YStats As YStatistics

    ''' <summary>
    ''' iID(model, 0) length of Coeff, (model, 1) number of iterated parameters, (model, 2) and
    ''' (model, 3) nonzero when the unchanged and added work percentages are used.
    ''' </summary>
    Friend iID(,) As Integer
    ''' <summary>
    ''' Saved projections, one column each: row 0 proposal value, 1 projected average, 2 lot begin,
    ''' 3 lot end, 4 X midpoint, 5 periods.
    ''' </summary>
    Friend dGrafProjSav(,) As Double

    ''' <summary>
    ''' Sheet cell of a projection input.
    ''' </summary>
    Friend Structure ScrnCell
        Public Row As Integer
        Public Col As Integer
    End Structure
    Friend PrjScrn() As ScrnCell

    ''' <summary>
    ''' Decimal places for lots (X) and hours (Y).
    ''' </summary>
    Friend iDpX As Integer
    Friend iDpY As Integer
    Friend bKtrProj As Boolean
    Friend giCrvNdx As Integer
    Friend sMsgTitle As String = "EZ-Quant Improvement Curves"
    ''' <summary>
    ''' Break point and design-change settings read from a file, put on the form once it is built.
    ''' </summary>
    Private sFileSpecs() As String
#End Region

    ''' <summary>
    ''' Builds the main form, loads the recent-file list and shows the splash screen, then runs the
    ''' message loop until the main form closes.
    ''' </summary>
    Public Sub Main()
        Dim HoldINDEX As Integer
        Try

            EZQforms.Main = New Main_form

            Cursor.Current = Cursors.WaitCursor
            gsAppVer = My.Application.Info.Version.Major.ToString & "." &
                My.Application.Info.Version.Minor.ToString & "." &
                My.Application.Info.Version.Revision.ToString
            If gbBeta = True Then gsAppVer = gsAppVer & " Beta"

            Dim SplashForm As Splash_form = New Splash_form
            SplashForm.Cursor = Cursors.WaitCursor
            SplashForm.Show()
            Application.DoEvents()

            For HoldINDEX = 0 To UBound(sFileList)
                sFileList(HoldINDEX) = GetSetting(My.Application.Info.Title, "Files", "File" & HoldINDEX + 1, "")
            Next
            ShowHistoryList()
            If gbBeta = True Then OverlayBeta(SplashForm, SplashForm.PictureBox1)
            Pause(3)
            SplashForm.Dispose()

            Application.Run(EZQforms.Main)

        Catch excpt As Exception
            Display_Error(excpt.Message, Err.Number, "sub Main")
            End
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the new ImpCrv_form reports FormLoadedOK as False. That form is then
    ''' closed and InitOpen is left open.
    ''' </summary>
    Friend Function Initiate_App_Form() As Boolean
        Try
            EZQforms.ImpCrvForm = New ImpCrv_form
            If EZQforms.FormLoadedOK Then
                SetParent_Show_Center(EZQforms.ImpCrvForm)
                CloseForm_IfItExists(EZQforms.InitOpen)
                With EZQforms.ImpCrvForm
                    ' The reference-lot projection sheet is the first page shown for AppId 1 and 2.
                    If ImpCrv_Inf.AppId <= 2 Then
                        SetRefLotProjText(.spdShow_Proj, .spdShow_Proj.Sheets(0))
                    ElseIf sFileSpecs IsNot Nothing AndAlso Not String.IsNullOrEmpty(sEZQFile(0)) Then
                        .txtBrkPnt.Text = sFileSpecs(0)
                        .chkAddedWork.Checked = sFileSpecs(1) = "1"
                        .chkDeletedWork.Checked = sFileSpecs(2) = "1"
                        .chkOwnSlope_AddedWork.Checked = sFileSpecs(3) = "1"
                        .btnSpecifyUnChgdWork.Checked = sFileSpecs(4) = "1"
                        .btnComputeUnChgdWork.Checked = sFileSpecs(4) <> "1"
                        .btnSpecifyAddedWork.Checked = sFileSpecs(5) = "1"
                        .btnComputeAddedWork.Checked = sFileSpecs(5) <> "1"
                        .txtWork_orig.Text = sFileSpecs(6)
                        .txtWork_unchg.Text = sFileSpecs(7)
                        .txtWork_added.Text = sFileSpecs(8)
                    End If
                End With
            Else
                EZQforms.ImpCrvForm.Close()
                Return False
            End If
            Return True
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Initiate_App_Form")
            Return False
        End Try
    End Function

#Region "     IMPROVEMENT CURVE FILE       ========================================================================"
    ' Layout of .icv and .icx files (.icx for fixed level of effort, AppId 7):
    '   "EZ-Quant, Improvement Curve Data, <procedure>"
    '   AppId,Model,iDpX,iDpY
    '   break point,added,deleted,own slope,specify unchanged,specify added,orig,unchanged,added work
    '       (AppId 6 and 8 only; flags 1 or 0)
    '   one line per lot: units preceding lot,lot end,hours per unit[,periods for AppId 7]

    ''' <summary>
    ''' Checks the header of an improvement curve file and sets AppId and Model from it.
    ''' </summary>
    Friend Function bIsEzqImprovementCurveFile(ByRef FileToBeTested As String) As Boolean
        Dim sReadLine As String
        Try
            Using MyTextFieldParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FileToBeTested)
                If MyTextFieldParser.EndOfData Then
                    Display_Dialog("File is empty", sMsgTitle, "/O")
                    Return False
                End If
                MyTextFieldParser.TextFieldType = FileIO.FieldType.Delimited
                MyTextFieldParser.SetDelimiters(",")
                MyTextFieldParser.HasFieldsEnclosedInQuotes = True

                sReadLine = MyTextFieldParser.ReadLine.ToUpper
                If sReadLine.IndexOf("EZ-Q") < 0 Then
                    Display_Dialog("File is not an EZ-Quant data file", sMsgTitle, "/O")
                    Return False
                ElseIf sReadLine.IndexOf("IMPROVEMENT CURVE") < 0 Then
                    Display_Dialog("File is not an EZ-Quant improvement curve file", sMsgTitle, "/O")
                    Return False
                End If

                Dim sCurrentRow As String() = If(MyTextFieldParser.EndOfData, Nothing, MyTextFieldParser.ReadFields())
                Dim iAppId, iModel As Integer
                If sCurrentRow Is Nothing OrElse sCurrentRow.Length < 4 OrElse Not Integer.TryParse(sCurrentRow(0), iAppId) _
                    OrElse Not Integer.TryParse(sCurrentRow(1), iModel) OrElse iAppId < 3 OrElse iAppId > 8 Then
                    Display_Dialog("File is incomplete", sMsgTitle, "/O")
                    Return False
                End If
                ImpCrv_Inf.AppId = iAppId
                ImpCrv_Inf.Model = iModel
                Return True
            End Using

        Catch excpt As IO.DirectoryNotFoundException
            Display_Dialog("The file '" + FileToBeTested + "' could not be found.", sMsgTitle, "/O")
            Return False
        Catch excpt As IO.FileNotFoundException
            Display_Dialog("The file '" + FileToBeTested + "' could not be found.", sMsgTitle, "/O")
            Return False
        Catch excpt As Exception
            Display_Error(excpt.Message, Err.Number, "bIsEzqImprovementCurveFile")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the lots of a file into FPSheet (columns 0, 1, 3 and 4) and sets the decimal places;
    ''' AppId and Model were set from the header before the form was built. It runs inside
    ''' ImpCrv_form's constructor, so it does not use EZQforms.ImpCrvForm. OKToSave becomes True
    ''' only after a full read.
    ''' </summary>
    Friend Function bRead_EZQImprovementCurveFile(ByRef File As String, ByRef FPSheet As SheetView) As Boolean
        Try
            ProcFlags.NeedToSave = False
            ProcFlags.OKToSave = False
            sFileSpecs = Nothing

            Using MyTextFieldParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(File)
                MyTextFieldParser.TextFieldType = FileIO.FieldType.Delimited
                MyTextFieldParser.SetDelimiters(",")
                MyTextFieldParser.HasFieldsEnclosedInQuotes = True

                Dim sCurrentRow As String()
                MyTextFieldParser.ReadLine()
                sCurrentRow = MyTextFieldParser.ReadFields()
                iDpX = CInt(sCurrentRow(2))
                iDpY = CInt(sCurrentRow(3))
                If sCurrentRow(0) = "6" Or sCurrentRow(0) = "8" Then
                    sFileSpecs = MyTextFieldParser.ReadFields()
                    ReDim Preserve sFileSpecs(8)
                End If

                Dim iCol() As Integer = {0, 1, 3, 4}
                Dim dNum As Double
                With FPSheet
                    .RowCount = 0
                    While Not MyTextFieldParser.EndOfData
                        sCurrentRow = MyTextFieldParser.ReadFields()
                        .RowCount += 1
                        For i As Integer = 0 To Math.Min(sCurrentRow.Length, iCol.Length) - 1
                            If Double.TryParse(sCurrentRow(i), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dNum) Then
                                .Cells(.RowCount - 1, iCol(i)).Value = dNum
                            End If
                        Next
                    End While
                    If .RowCount = 0 Then .RowCount = 1
                End With
            End Using

            ProcFlags.OKToSave = True
            Return True

        Catch excpt As IO.FileNotFoundException
            Display_Dialog("The file '" + File + "' could not be found.", sMsgTitle, "/O")
            Return False
        Catch excpt As Exception
            Display_Error(excpt.Message, Err.Number, "bRead_EZQImprovementCurveFile")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the lot data on ImpCrv_form in the layout above. A True bGetFile, or no current file
    ''' name, asks for a file first, and cancelling writes nothing.
    ''' </summary>
    Friend Sub Save_EZQ_ImprovementCurve_File(Optional ByVal bGetFile As Boolean = False)
        Const D As String = Chr(34)
        Try
            If bGetFile Or String.IsNullOrEmpty(sEZQFile(0)) Then
                If Not bGet_EZQFile("Save", "Imp") OrElse String.IsNullOrEmpty(sEZQFile(0).Trim) Then Return
            End If

            EZQforms.Main.Cursor = Cursors.WaitCursor
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Using MyFile As New IO.StreamWriter(sEZQFile(0))
                With EZQforms.ImpCrvForm
                    Dim sProc() As String = {"", "", "", "Cumulative Average", "Unit", "Retained Improvement",
                                             "Production Break", "Fixed Level of Effort", "Design Change"}
                    MyFile.WriteLine(D & "EZ-Quant, Improvement Curve Data, " & sProc(ImpCrv_Inf.AppId) & D)
                    MyFile.WriteLine(ImpCrv_Inf.AppId & "," & ImpCrv_Inf.Model & "," & iDpX & "," & iDpY)
                    If ImpCrv_Inf.AppId = 6 Or ImpCrv_Inf.AppId = 8 Then
                        MyFile.WriteLine(D & .txtBrkPnt.Text & D & "," & If(.chkAddedWork.Checked, 1, 0) & "," &
                                         If(.chkDeletedWork.Checked, 1, 0) & "," & If(.chkOwnSlope_AddedWork.Checked, 1, 0) & "," &
                                         If(.btnSpecifyUnChgdWork.Checked, 1, 0) & "," & If(.btnSpecifyAddedWork.Checked, 1, 0) & "," &
                                         D & .txtWork_orig.Text & D & "," & D & .txtWork_unchg.Text & D & "," & D & .txtWork_added.Text & D)
                    End If

                    Dim iCol() As Integer = If(ImpCrv_Inf.AppId = 7, {0, 1, 3, 4}, {0, 1, 3})
                    With .spdData_Sheet1
                        ' Rows after the last one holding any lot value are left out.
                        Dim iLast As Integer = -1
                        For r As Integer = 0 To .RowCount - 1
                            For Each c As Integer In iCol
                                If Not String.IsNullOrEmpty(Convert.ToString(.Cells(r, c).Value)) Then iLast = r
                            Next
                        Next
                        For r As Integer = 0 To iLast
                            Dim sFld(iCol.Length - 1) As String
                            For i As Integer = 0 To iCol.Length - 1
                                sFld(i) = Convert.ToString(.Cells(r, iCol(i)).Value, inv)
                            Next
                            MyFile.WriteLine(String.Join(",", sFld))
                        Next
                    End With
                End With
            End Using

            ProcFlags.NeedToSave = False
            EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
            AddFileToHistory()
            ShowHistoryList()

        Catch excpt As Exception
            Display_Error(excpt.Message, Err.Number, "Save_EZQ_ImprovementCurve_File")
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Names the screen now shown on ImpCrv_form, for printing and sending to Excel.
    ''' </summary>
    Friend Function CurrentAction_ID() As String
        If Not FormExists(EZQforms.ImpCrvForm) Then Return String.Empty
        With EZQforms.ImpCrvForm
            Select Case .TabControl.SelectedIndex
                Case 0
                    Return "imp.data"
                Case 1
                    Return "imp.model"
                Case 2
                    Return "imp.specs"
                Case 3
                    If .lblRptType.Text = "PCT DIFF" Then Return "imp.residuals"
                    Return "imp.results"
                Case 4
                    If ImpCrv_Inf.AppId <= 2 Then Return "imp.projection_only"
                    Return "imp.projection"
                Case Else
                    Return "imp.graph"
            End Select
        End With
    End Function

    ''' <summary>
    ''' Gives every TextBox on the form a blank context menu, which keeps Windows' standard edit
    ''' menu from opening.
    ''' </summary>
    Friend Sub SuppressWinDefaultContextMenus(ByRef frm As Form)

        Dim ctx As New ContextMenuStrip
        For Each ctrl As Control In frm.Controls
            SuppressWinDefaultContextMenus_Recursive(ctrl, ctx)
        Next

    End Sub

    Friend Sub SuppressWinDefaultContextMenus_Recursive(ByRef ctrl As Control, BlankCtx As ContextMenuStrip)

        If TypeOf ctrl Is TextBox Then
            If ctrl.ContextMenuStrip Is Nothing Then
                ctrl.ContextMenuStrip = BlankCtx
            End If

        ElseIf ctrl.HasChildren Then
            For Each c As Control In ctrl.Controls
                SuppressWinDefaultContextMenus_Recursive(c, BlankCtx)
            Next
        End If
    End Sub

End Module
