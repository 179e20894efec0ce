' Holds the shared state and helper routines of a multiple regression program. It starts the
' application, reads and writes the comma-delimited data file, moves data between the entry
' spreadsheet and the global arrays, and lays out the report sheets for correlations, regression
' results, residuals and projections. Data comes from a file or the entry sheet through
' bRead_EZQRegressionFile or ReadDataFromSpread into dData, Vbl and Tran. SetPointers then maps
' variable positions through iPtr and marks the included entries from the check boxes. The report
' builders and YPred read the coefficients and statistics already stored in Vbl and RegStats, and
' the equation builders compose their labels through sTermLabel, sVarLabel and sCoeffLabel.
' Projection inputs travel between the projection sheet and sProjInput, and SaveProjForGraph
' collects distinct projections in dGrafProjSav for the saved-points grid.
Imports Microsoft.VisualBasic.FileIO
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.IO

Module Module1

#Region "     DECLARATIONS       =================================================================================="
    'Structure of variable information
    Friend Structure VarInfo
        Public sDesc As String			'variable description
        ''' <summary>
        ''' Holds the largest result of iDigits_RightOfDec over the column's values. It is reset to
        ''' 0 before each read and only grows, and it sets the decimal places of the summary,
        ''' residual and projection number cells.
        ''' </summary>
        Public iRgtDP As Integer
        ''' <summary>
        ''' Holds the largest result of iSigDigits over the column's values, collected the same way
        ''' as iRgtDP.
        ''' </summary>
        Public iSigDgts As Integer
        ''' <summary>
        ''' dAvg, dMinVal, dMaxVal and dStdDev are shown on the Data Summary sheet. Average and
        ''' standard deviation get one more decimal place than iRgtDP, while minimum and maximum get
        ''' exactly iRgtDP.
        ''' </summary>
        Public dAvg As Double
        Public dMinVal As Double
        Public dMaxVal As Double
        Public dStdDev As Double
        'variable information
        Public bInc As Boolean
        ''' <summary>
        ''' bInc, declared above, is set by SetPointers from the check boxes. dCoeff is the fitted
        ''' coefficient that YPred and the report builders read, and SetPointers resets it to 0.
        ''' </summary>
        Public dCoeff As Double
        ''' <summary>
        ''' When set, the coefficient is shown as the text "e^" followed by dCoeff, and its
        ''' projection row gets no contribution formula. Under curves 1 and 2, YPred then switches
        ''' to summing logarithms and applies Exp at the end.
        ''' </summary>
        Public bDispLnCoeff As Boolean
        Public dStdErrCoeff As Double
        ''' <summary>
        ''' dTCalc is shown with four decimals on the regression results sheet, and InclAssure is
        ''' shown there as text in the format "###.0".
        ''' </summary>
        Public dTCalc As Double
        Public InclAssure As Double

    End Structure

    'Array of variables
    Friend Vbl As VarInfo()

    'Structure of regression stats
    Friend Structure Stats
        ''' <summary>
        ''' iVarNum mirrors the module-level iVarNum after a file read. iInc counts the Vbl entries
        ''' whose check box is checked, slot 0 included, and SetPointers adds to it.
        ''' </summary>
        Public iVarNum As Short					'number of variables
        Public iInc As Short
        ''' <summary>
        ''' Receives the same value as the module-level lCases in ReadDataFromSpread, and it sizes
        ''' the scatterplot array in Handle_spdShow_DblClick.
        ''' </summary>
        Public lCases As Integer
        ''' <summary>
        ''' dRsq, dRsqAdj, dStdErr, dStdErrLogs, dStdDevY, dFCalc, DFParm, DFRes and CompAssure are
        ''' only read in this module, mostly by bSetRegressResultsText. DFRes also appears in the T
        ''' value label and formula on the projection sheet.
        ''' </summary>
        Public dRsq As Double
        Public dRsqAdj As Double					'adjusted RSQ
        Public dStdErrLogs As Double
        Public dStdErr As Double					'standard error
        Public DFParm As Integer				'deg of frdm associated with estimating parms
        Public DFRes As Integer
        Public dFCalc As Double
        Public CompAssure As Single				'comparison assurance
        Public dStdDevY As Double				 'Std Deviation of Dependent Variable
    End Structure

    'Structure of Transformations allowed
    Friend Structure Transform
        ''' <summary>
        ''' Tran keeps these flags per data column. bCanLog and bCanInv start True in
        ''' ReadDataFromSpread and are cleared by any value that is &lt;= 0 or = 0 respectively.
        ''' EnableTransform reads bCanLog to enable the curve options.
        ''' </summary>
        Public bLog As Boolean
        Public bInv As Boolean
        Public bCanLog As Boolean
        Public bCanInv As Boolean
    End Structure

    'Array of Transformations allowed
    Friend Tran As Transform()

    'Variable to hold regression information
    Friend RegStats As Stats
    ''' <summary>
    ''' Holds the curve choice, which is set through ChooseCrv. 0 gives the linear forms. 1 and 2
    ''' switch the equation builders to products and powers, and YPred treats them as its log case
    ''' and inverse case.
    ''' </summary>
    Friend giCrvNdx As Integer
    Friend sGraphEq As String = String.Empty
    Friend bSizeSpread As Boolean


    ' PROJECTIONS
    Friend iVarNum As Integer
    ''' <summary>
    ''' bPredictionInterval and bKtrProj decide whether bSetRegressProjText adds the prediction
    ''' interval block and the proposal row. bKtrProj also decides whether SaveProjForGraph and
    ''' bSetShowPointsText handle a proposal value.
    ''' </summary>
    Friend bPredictionInterval As Boolean
    Friend bKtrProj As Boolean
    ''' <summary>
    ''' dProjData holds the values of the included independent variables, packed from index 1 in
    ''' variable order, as YPred expects. sProjInput is indexed by Vbl position and keeps the
    ''' projection sheet's input text. Slot iPtr(0) is reused for the confidence entry and slot
    ''' iPtr(iVarNum) for the proposal value.
    ''' </summary>
    Friend dProjData() As Double
    Friend sProjInput() As String

    ' GRAPHING
    Friend iGraphVar As Integer
    ''' <summary>
    ''' Maps a variable position to its Vbl and dData column. SetPointers fills it so that 0 maps to
    ''' 0, positions 1 to iVarNum-1 map to columns 2 to iVarNum, and iVarNum maps to column 1, the
    ''' dependent variable.
    ''' </summary>
    Friend iPtr() As Integer
    ''' <summary>
    ''' dGrafProjSav(row, n) stores saved projection n in column n, and column 0 is unused. Rows
    ''' indexed by Vbl position hold the independent values, row iPtr(0) holds the proposal value or
    ''' 0, and row iPtr(iVarNum) holds the projected Y. ClearProj resets it to the single empty
    ''' column.
    ''' </summary>
    Friend dGrafProjSav(,) As Double
    Friend WindowStateAtGraphCall As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' dData(case, column) counts cases from 0 and data columns from 1, and column 1 is the
    ''' dependent variable. ReadDataFromSpread never fills column 0.
    ''' </summary>
    Friend dData(,) As Double
    ''' <summary>
    ''' Set by ReadDataFromSpread to the number of rows in dData.
    ''' </summary>
    Friend lCases As Integer 'number of cases
    Friend sMsgTitle As String = "EZ-Quant Regression Analysis"
    Friend Deactivate_MainForm_Tool_Edit_strips As Boolean

    ''' <summary>
    ''' Keeps one reference per window so module code can reach controls such as RegressForm's check
    ''' boxes. Initiate_App_Form reads FormLoadedOK right after a Regress_form is built.
    ''' </summary>
    Friend Structure EZQform
        Public Main As Main_form
        Public InitOpen As InitOpen_form
        Public DialogMsg As Dialog_form
        Public ProcessMsg As ProcessMsg_form
        Public XLRouter As XLRouter_form
        Public RegressForm As Regress_form
        Public ChooseGraph As ChooseGraph_form
        Public ProjSaves As ProjSaves_form
        Public GraphOptions As GraphOptions_form
        Public FormLoadedOK As Boolean
    End Structure
    Friend EZQforms As EZQform
#End Region

    ''' <summary>
    ''' The cell block of the correlation matrix. bSetCorrCoeffText records it, and
    ''' Handle_spdShow_DblClick tests it to decide whether a double-click opens a scatterplot.
    ''' </summary>
    Private CorrCoeffRowStart As Integer
    Private CorrCoeffRowEnd As Integer
    Private CorrCoeffColStart As Integer
    Private CorrCoeffColEnd As Integer


    ''' <summary>
    ''' Startup sequence: the main form is created first, and the version string and recent-file
    ''' list are prepared while a splash form is shown. Application.Run then blocks until the main
    ''' form closes. Any exception is reported and ends the process with End, and the Finally
    ''' restores the default cursor.
    ''' </summary>
    Public Sub Main()
        Dim HoldINDEX As Integer
        Try

            EZQforms.Main = New Main_form

            Cursor.Current = Cursors.WaitCursor
            ' Builds Major.Minor.Revision from the assembly version and skips the Build part.
            ' gbBeta appends " Beta".
            gsAppVer = My.Application.Info.Version.Major.ToString & "." &
                My.Application.Info.Version.Minor.ToString & "." &
                My.Application.Info.Version.Revision.ToString
            If gbBeta = True Then gsAppVer = gsAppVer & " Beta"

            Dim SplashForm As Splash_form = New Splash_form
            SplashForm.Cursor = Cursors.WaitCursor
            SplashForm.Show()

            ' Loads the recent-file entries from the application's stored settings under section
            ' Files, where slot N-1 reads key FileN, so slot 0 reads File1. A missing key yields
            ' an empty string, and the loop covers whatever bounds sFileList already has.
            For HoldINDEX = 0 To UBound(sFileList)
                sFileList(HoldINDEX) = GetSetting(My.Application.Info.Title, "Files", "File" & HoldINDEX + 1, "")
            Next
            ShowHistoryList()
            If gbBeta = True Then OverlayBeta(SplashForm, SplashForm.PictureBox1)
            ' The splash form stays up for the Pause call and is disposed before Application.Run,
            ' so it does not outlive startup.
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
    ''' Creates a fresh Regress_form and checks FormLoadedOK as soon as construction returns. If it
    ''' is set, the form is shown and InitOpen is closed; otherwise the new form is closed and False
    ''' is returned. The optional argument is not read.
    ''' </summary>
    Friend Function Initiate_App_Form(Optional bStartNewFile As Object = False) As Boolean

        EZQforms.RegressForm = New Regress_form
        If EZQforms.FormLoadedOK Then
            SetParent_Show_Center(EZQforms.RegressForm)
            CloseForm_IfItExists(EZQforms.InitOpen)
        Else
            EZQforms.RegressForm.Close()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Passes the Object argument on to bIsEzqRegressionFile, which takes a String, so the value is
    ''' converted on the way in.
    ''' </summary>
    Friend Function bIsEzqFile(ByRef FileToBeTested As Object) As Boolean

        Return bIsEzqRegressionFile(FileToBeTested)

    End Function

    ''' <summary>
    ''' Checks the first lines of a file against the layout that Save_EZQ_Regression_File writes.
    ''' The first line must be present, the second line's first field must be a variable count from
    ''' 2 to 6, and at least one more line must follow. Each failed check shows a dialog and returns
    ''' False, and missing files and other exceptions are caught and also return False.
    ''' </summary>
    Friend Function bIsEzqRegressionFile(ByRef FileToBeTested As String) As Boolean
        Dim sReadLine, sMsg, sMsgTitle, sDisplayOpt As String
        Try
            ' The Using block disposes the parser on every return path, including the early
            ' returns inside it.
            Using MyTextFieldParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FileToBeTested)
                If MyTextFieldParser.EndOfData Then
                    sMsg = "File is empty"
                    sMsgTitle = "EZ-Quant Regression"
                    sDisplayOpt = "/O"
                    Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                    Return False
                End If
                ' The delimiter settings are applied after the empty-file test. The first line is
                ' read raw with ReadLine, so quotes around the title do not affect the IndexOf
                ' tests.
                MyTextFieldParser.TextFieldType = FieldType.Delimited
                MyTextFieldParser.SetDelimiters(",")
                MyTextFieldParser.HasFieldsEnclosedInQuotes = True

                ' The title is upper-cased so the tests ignore case. The header written by
                ' Save_EZQ_Regression_File upper-cases to a line containing EZ-Q, REGRESSION and
                ' LINEAR, so it passes all three tests.
                sReadLine = MyTextFieldParser.ReadLine.ToUpper
                'should indicate EZQuant and EZQfile and Regression

                If sReadLine.IndexOf("EZ-Q") < 0 Then
                    sDisplayOpt = "File is not an EZ-Quant data file"
                    sMsgTitle = "EZ-Quant Regression"
                    sMsg = "/O"
                    Display_Dialog(sDisplayOpt, sMsgTitle, sMsg)
                    Return False
                ElseIf sReadLine.IndexOf("REGRESSION") < 0 Then
                    sMsg = "File is not an EZ-Quant regression file"
                    sMsgTitle = "EZ-Quant Regression"
                    sDisplayOpt = "/O"
                    Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                    Return False
                ElseIf sReadLine.IndexOf("LINEAR") < 0 Then
                    sDisplayOpt = "File is not an EZ-Quant regression file"
                    sMsgTitle = "EZ-Quant Regression"
                    sMsg = "/O"
                    Display_Dialog(sDisplayOpt, sMsgTitle, sMsg)
                    Return False
                End If

                If MyTextFieldParser.EndOfData Then
                    sMsg = "File is incomplete"
                    sMsgTitle = "EZ-Quant Regression"
                    sDisplayOpt = "/O"
                    Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                    Return False
                End If

                ' ReadFields splits the second line on commas and honors quotes; only its first
                ' field is examined.
                Dim CurrentRow As String() = MyTextFieldParser.ReadFields()
                Dim VarNum As Integer = 0

                ' If the parse fails, VarNum stays at 0 and bVarNumIsNumeric is False, and either
                ' one fails the range test below.
                Dim bVarNumIsNumeric As Boolean = Decimal.TryParse(CurrentRow(0), VarNum)

                ' Example: a count of 1 or 7 is rejected, while any count from 2 through 6 passes.
                If (Not bVarNumIsNumeric) Or (VarNum < 2) Or (VarNum > 6) Then
                    sDisplayOpt = "File is not an EZ-Quant data file"
                    sMsgTitle = "EZ-Quant Regression"
                    sMsg = "/O"
                    Display_Dialog(sDisplayOpt, sMsgTitle, sMsg)
                    Return False
                End If

                ' A file with only the title and count lines is rejected. At least the names line
                ' must follow, but no data rows are required at this point.
                If MyTextFieldParser.EndOfData Then
                    sMsg = "File is incomplete"
                    sMsgTitle = "EZ-Quant Regression"
                    sDisplayOpt = "/O"
                    Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                    Return False
                End If
                Return True
            End Using

        Catch excpt As DirectoryNotFoundException
            ' DirectoryNotFoundException and FileNotFoundException share one not-found message.
            ' Any other exception goes to Display_Error with this routine's name.
            sDisplayOpt = "The file '" + sEZQFile(0) + "' could not be found."
            sMsgTitle = "EZ-Quant Regression Analysis"
            sMsg = "/O"
            Display_Dialog(sDisplayOpt, sMsgTitle, sMsg)
            Return False
        Catch excpt As FileNotFoundException
            sMsg = "The file '" + sEZQFile(0) + "' could not be found."
            sMsgTitle = "EZ-Quant Regression Analysis"
            sDisplayOpt = "/O"
            Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
            Return False
        Catch excpt As Exception
            sDisplayOpt = excpt.Message
            Display_Error(sDisplayOpt, Err.Number, " bIsEzqRegressionFile")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads a file that passed bIsEzqRegressionFile into FPSheet. The count line sets iVarNum and
    ''' a fresh Vbl, the names line fills row 0, and every later line becomes one data row. Save
    ''' flags are cleared on entry and OKToSave is set only after the whole file loads, so a failed
    ''' read leaves OKToSave False. The outer Finally restores the cursor even when an inner catch
    ''' returns.
    ''' </summary>
    Friend Function bRead_EZQRegressionFile(ByRef File As String, ByRef FPSheet As SheetView) As Boolean
        Try


            Try

                ProcFlags.NeedToSave = False
                ProcFlags.OKToSave = False
                EZQforms.Main.Cursor = Cursors.WaitCursor

                'when reading, reading as delimited and not fixed length with new line character.
                Using MyTextFieldParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(File)
                    MyTextFieldParser.TextFieldType = FieldType.Delimited
                    MyTextFieldParser.SetDelimiters(",")
                    MyTextFieldParser.HasFieldsEnclosedInQuotes = True

                    Dim sCurrentRow As String()

                    ' Skips the title line without checking it again.
                    MyTextFieldParser.ReadLine()
                    sCurrentRow = MyTextFieldParser.ReadFields()
                    ' CInt converts the first field of the count line. Non-numeric text would
                    ' throw here and be reported through the general catch.
                    iVarNum = CInt(sCurrentRow(0))
                    ' ReDim without Preserve discards every earlier VarInfo, so descriptions,
                    ' digit counts and coefficients from the previous data set are gone. The new
                    ' array spans 0 to iVarNum+1.
                    ReDim Vbl(iVarNum + 1)
                    RegStats.iVarNum = CShort(iVarNum)

                    Dim sp As SheetView = FPSheet
                    sCurrentRow = MyTextFieldParser.ReadFields()

                    Dim iColumn As Integer
                    For iColumn = 1 To iVarNum
                        ' If the names line has fewer fields than iVarNum, the row-0 text of the
                        ' remaining columns is left as it was and their sDesc stays empty.
                        If iColumn <= sCurrentRow.Length Then
                            Vbl(iColumn).sDesc = sCurrentRow(iColumn - 1)
                            ' A blank name keeps whatever row 0 already shows, such as a prompt
                            ' from FirstDataRow_SetUp, as the description. A name that is not
                            ' blank overwrites row 0.
                            If Trim(Vbl(iColumn).sDesc) = String.Empty Then
                                'use the placeholder if it exists
                                Vbl(iColumn).sDesc = sp.Cells(0, iColumn - 1).Text
                            Else
                                'put variable name in the spreadsheet
                                sp.Cells(0, iColumn - 1).Text = Vbl(iColumn).sDesc
                            End If
                        End If
                        ' Digit counts start at 0 for every column, including columns without a
                        ' name field, before the data rows raise them.
                        Vbl(iColumn).iRgtDP = 0
                        Vbl(iColumn).iSigDgts = 0
                    Next iColumn

                    With sp
                        'remove any data that is already existing in the spreadsheet

                        .RowCount = 1
                        ' Setting RowCount to 1 above removes all previous data rows but keeps the
                        ' names in row 0.
                        Dim HoldRowCount As Integer
                        Dim dNum As Decimal

                        ' Each remaining line adds one row before it is filled, so data line k
                        ' lands in sheet row k.
                        While Not MyTextFieldParser.EndOfData
                            sCurrentRow = MyTextFieldParser.ReadFields()
                            .RowCount += 1  'before so go to the next row
                            HoldRowCount = 0
                            ' Fields are read up to the smaller of the line's length and iVarNum.
                            ' Extra fields are ignored, and short lines leave their trailing cells
                            ' empty. Example: with iVarNum 3, the line "4","5" fills only columns
                            ' 0 and 1.
                            Do While HoldRowCount <= sCurrentRow.Length - 1 And HoldRowCount <= iVarNum - 1
                                ' Only fields that parse as Decimal are stored and counted. A
                                ' non-numeric field leaves its cell empty, and ChkSpread1 later
                                ' reports that empty cell as non-numeric.
                                If Decimal.TryParse(sCurrentRow(HoldRowCount), dNum) Then
                                    .Cells(.RowCount - 1, HoldRowCount).Value = dNum
                                    ' Digit counts are taken from the original field text rather
                                    ' than the parsed value, so iDigits_RightOfDec and iSigDigits
                                    ' see any trailing zeros exactly as written.
                                    Vbl(HoldRowCount + 1).iRgtDP = Math.Max(Vbl(HoldRowCount + 1).iRgtDP, iDigits_RightOfDec(sCurrentRow(HoldRowCount)))
                                    Vbl(HoldRowCount + 1).iSigDgts = Math.Max(Vbl(HoldRowCount + 1).iSigDgts, iSigDigits(sCurrentRow(HoldRowCount)))

                                End If
                                HoldRowCount += 1
                            Loop
                        End While
                    End With

                    ProcFlags.OKToSave = True
                    Return True

                End Using

            Catch excpt As DirectoryNotFoundException
                Dim sMsg, sMsgTitle, sDisplayOpt As String
                sMsg = "The file '" + sEZQFile(0) + "' could not be found."
                sMsgTitle = "EZ-Quant Regression Analysis"
                sDisplayOpt = "/O"
                Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                Return False
            Catch excpt As FileNotFoundException
                Dim sMsg, sMsgTitle, sDisplayOpt As String
                sDisplayOpt = "The file '" + sEZQFile(0) + "' could not be found."
                sMsgTitle = "EZ-Quant Regression Analysis"
                sMsg = "/O"
                Display_Dialog(sDisplayOpt, sMsgTitle, sMsg)
                Return False
            Catch excpt As Exception
                Dim sMsg As String
                sMsg = excpt.Message
                Display_Error(sMsg, Err.Number, "bRead_EZQRegressionFile")
                Return False
            End Try


        Finally
            EZQforms.Main.Cursor = Cursors.Default

        End Try

    End Function


    ''' <summary>
    ''' Writes the entry sheet to sEZQFile(0) in the layout that bIsEzqRegressionFile and
    ''' bRead_EZQRegressionFile expect. The layout is a quoted title line, the variable count, a
    ''' quoted names line, then one quoted line per data row. Nothing is written unless there is at
    ''' least one data row, and the file dialog is used when bGetFile is set or no file name is
    ''' stored yet. After a successful write, NeedToSave is cleared and the history list is
    ''' refreshed.
    ''' </summary>
    Friend Sub Save_EZQ_Regression_File(Optional ByVal bGetFile As Boolean = False)
        Dim i As Integer
        Dim D As String
        ' D is the double-quote character. Every field is wrapped in it so that the reader's quote
        ' handling applies.
        D = Chr(34)

        Try

            Dim sMsg, sMsgTitle, sDisplayOpt As String

            ' Fill File Description.
            If EZQforms.RegressForm.spdData_Sheet1.GetLastNonEmptyRow(NonEmptyItemFlag.Data) < 1 Then
                'not enough data to save
                sMsg = "There is not enough data to save"
                sMsgTitle = "EZ-Quant Regression Analysis"
                sDisplayOpt = "/O"
                Display_Dialog(sMsg, sMsgTitle, sDisplayOpt)
                Return
            ElseIf bGetFile Or String.IsNullOrEmpty(sEZQFile(0)) Then
                sDisplayOpt = "Save"
                sMsgTitle = "Reg"
                If Not bGet_EZQFile(sDisplayOpt, sMsgTitle) Or String.IsNullOrEmpty(sEZQFile(0).Trim) Then
                    'get file name
                    ' not signaled to save again in common routine
                    Return
                End If
            End If

            EZQforms.Main.Cursor = Cursors.WaitCursor

            ' StreamWriter creates or overwrites the file, and the Using block closes it even when
            ' the inner catch reports a write error.
            Using MyFile As New IO.StreamWriter(sEZQFile(0))

                Try
                    MyFile.WriteLine(D + "EZ-Quant, Multiple Linear Regression Data" + D)

                    'Number of Variables
                    MyFile.WriteLine(iVarNum.ToString)   ' Variable number

                    With EZQforms.RegressForm.spdData_Sheet1
                        ' The names line writes columns 0 to iVarNum-2, each followed by a comma,
                        ' then column iVarNum-1 with a line end. That gives exactly iVarNum
                        ' fields, matching the count line the reader uses. Example: iVarNum 3 with
                        ' names A, B and C gives "A","B","C".
                        For i = 0 To iVarNum - 2
                            MyFile.Write(D + .Cells(0, i).Text + D + ",")
                        Next i
                        MyFile.WriteLine(D + .Cells(0, iVarNum - 1).Text + D)


                        ' Rows 1 through the last row holding data are written, including any
                        ' blank rows in between, which come out as empty quoted fields.
                        For n As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                            For i = 0 To iVarNum - 2
                                ' Commas are stripped from the displayed text, so a value shown as
                                ' 1,234.5 is written as 1234.5. Binary comparison makes the
                                ' replacement exact.
                                MyFile.Write(D + Replace(.Cells(n, i).Text, ",", "", , , vbBinaryCompare) + D + ",")
                            Next i
                            MyFile.WriteLine(D + Replace(.Cells(n, iVarNum - 1).Text, ",", "", , , vbBinaryCompare) + D)
                        Next n
                    End With

                    ' Mark file as saved.
                    ProcFlags.NeedToSave = False
                    ' AddFileToHistory and ShowHistoryList run only after a successful write,
                    ' because an exception inside the Using skips past them.
                    AddFileToHistory()
                    ShowHistoryList()
                    Return

                Catch excpt As Exception
                    sMsg = excpt.Message
                    Display_Error(sMsg, Err.Number, "Save_EZQ_Regression_File")
                End Try
            End Using


            Return

        Catch excpt As Exception
            Dim sMsg As String
            sMsg = excpt.Message
            Display_Error(sMsg, Err.Number, "Save_EZQ_Regression_File")
        Finally
            EZQforms.Main.Cursor = Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' Returns a currency cell type set up as a plain number editor: no currency symbol, comma
    ''' grouping, a period for decimals and Dec_Places_Right decimal places. The limits scale with
    ''' the decimals; for example, 2 decimal places give a maximum of 10^26 and a minimum of -10^26.
    ''' bSetRegressProjText calls it with a variable's iRgtDP plus 4.
    ''' </summary>
    Friend Function TypeNumEdit(ByRef Dec_Places_Right As Integer) As CurrencyCellType
        Dim CurrentCell As New CurrencyCellType
        Try
            With CurrentCell
                .ShowCurrencySymbol = False
                .ShowSeparator = True
                .Separator = ","
                .DecimalSeparator = "."
                .FixedPoint = False
                .DecimalPlaces = Dec_Places_Right
                .MaximumValue = 10 ^ (28 - Dec_Places_Right)
                .MinimumValue = -.MaximumValue
                .NegativeFormat = CType(2, CurrencyNegativeFormat)
                .EnableSubEditor = False
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "TypeNumEdit")
        End Try
        Return CurrentCell
    End Function

    ''' <summary>
    ''' Sets up row 0 of the entry sheet as the names row for iVarNum columns and cuts the sheet
    ''' down to that row. A column with a stored description keeps it. Otherwise it gets a prompt:
    ''' "Describe Y here" for column 0, then "Describe X1 here", "Describe X2 here" and so on. These
    ''' prompts contain the word that ReadDataFromSpread tests for.
    ''' </summary>
    Friend Sub FirstDataRow_SetUp()
        'Set up and column formatting

        Try

            Dim TextCellType1 As New TextCellType
            Dim iCol As Integer
            With TextCellType1
                .Multiline = False
                .WordWrap = True
            End With

            ' Vbl must already hold at least iVarNum+1 entries, because sDesc is read for indices
            ' 1 to iVarNum.
            With EZQforms.RegressForm.spdData_Sheet1
                For iCol = 1 To iVarNum
                    With .Cells(0, iCol - 1)
                        .CellType = TextCellType1
                        If String.IsNullOrEmpty(Vbl(iCol).sDesc) Then
                            If iCol = 1 Then
                                .Text = "Describe Y here"
                            Else
                                .Text = "Describe X" & iCol - 1 & " here"
                            End If
                        Else
                            .Text = Vbl(iCol).sDesc 'use past description
                        End If
                    End With
                Next iCol
                ' Setting RowCount to 1 after the loop removes every data row, so this routine
                ' clears entered data as well as setting the labels.
                .RowCount = 1

            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "FirstDataRow_SetUp")
        End Try


    End Sub


    ''' <summary>
    ''' Formats numeric text for display with comma grouping. A negative iDecRight is replaced
    ''' through ByRef by the count from iDigits_RightOfDec, so the caller's variable changes. With
    ''' decimals the format keeps up to iDecRight optional digits, so "1234.5" with 2 gives
    ''' "1,234.5". With no decimals it rounds to a whole number, so "1234.6" gives "1,235". Text
    ''' that is exactly ".", "-", "-." or empty gives an empty result, and so does a conversion
    ''' error, which is also reported.
    ''' </summary>
    Friend Function sNumTxt(sTxt As String, ByRef iDecRight As Integer) As String
        sNumTxt = String.Empty
        Try

            Dim dVal As Decimal

            dVal = Convert.ToDecimal(sTxt.Trim)

            If iDecRight < 0 Then
                iDecRight = iDigits_RightOfDec(sTxt)
            End If

            If iDecRight > 0 Then
                sNumTxt = dVal.ToString("#,###." & New String("#"c, iDecRight))
            Else
                Select Case sTxt
                    Case ".", "-", "-.", ""
                        'these are the invalid results at the category text edit stage
                    Case Else
                        'this is the valid results on the category text edit stage
                        sNumTxt = dVal.ToString("#,##0")
                End Select
            End If

            Return sNumTxt

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "sNumTxt")
        End Try

    End Function


    ''' <summary>
    ''' Decides whether a decimal point may be typed when the selection sSel is about to be
    ''' replaced. It returns True if sT has no ".", or if blanking the first occurrence of sSel
    ''' removes every "." from sT. Example: "12.5" with sSel ".5" becomes "12  ", giving True, while
    ''' sSel "2" gives "1 .5", giving False. A selection that is not found gives True, and sT is
    ''' passed by value, so the caller's text is unchanged.
    ''' </summary>
    Friend Function bDec(sSel As String, sT As String) As Boolean
        'used in the textbox overstrike process
        Try
            Dim i As Integer
            bDec = False
            If sT.IndexOf("."c) + 1 = 0 Then
                'no decimal point
                bDec = True
            Else
                'overstrike the selection with spaces
                i = sT.IndexOf(sSel) + 1
                If i > 0 Then
                    Mid$(sT, i) = New String(" "c, sSel.Length)
                    bDec = sT.IndexOf("."c) + 1 = 0
                Else
                    'not sure what we have here
                    bDec = True
                End If
            End If
        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "bDec")
        End Try


    End Function

    ''' <summary>
    ''' Runs the same test as bDec for the minus sign. Example: "-4" with sSel "-4" gives True,
    ''' while sSel "4" leaves "- " and gives False.
    ''' </summary>
    Friend Function bNeg(sSel As String, sT As String) As Boolean
        'used in the textbox overstrike process
        Try
            Dim i As Integer
            bNeg = False
            If sT.IndexOf("-"c) + 1 = 0 Then
                'no negative sign
                Return True
            Else
                'overstrike the selection with spaces
                i = sT.IndexOf(sSel) + 1
                If i > 0 Then
                    Mid$(sT, i) = New String(" "c, sSel.Length)
                    bNeg = sT.IndexOf("-"c) + 1 = 0
                Else
                    'not sure what we have here
                    bNeg = True
                End If
            End If

            Return bNeg

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "bNeg")
        End Try


    End Function


    ''' <summary>
    ''' Checks the entry sheet before analysis. The last data row index must be at least 3, so at
    ''' least rows 1 to 3 hold data under the names row. Every cell in those rows for columns 0 to
    ''' iVarNum-1 must also parse as a Double. At the first failure the check stops, makes that cell
    ''' active and shows one dialog naming the row and the 1-based column; the result is True only
    ''' if everything passes.
    ''' </summary>
    Friend Function ChkSpread1(ByRef SpdSht As SheetView) As Boolean

        Try
            'Values for variables after transformation should be numeric.  Skip if not
            'This is called at the start of Utilities

            Dim sMsg As String = String.Empty
            Dim iRow, iVar As Integer
            With SpdSht
                Dim dVal As Double

                .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                ChkSpread1 = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 3
                If Not ChkSpread1 Then
                    'nothing to transform;  may have to do something here
                    sMsg = "There must be at at least three data points"
                End If


                iRow = 0
                ' The outer loop stops as soon as ChkSpread1 turns False. The message is restarted
                ' for each row, so the dialog names only the failing row. Example: bad text at row
                ' 2, column index 1 gives a message ending "Column 2 contains non-numeric
                ' characters."
                Do While iRow < .GetLastNonEmptyRow(NonEmptyItemFlag.Data) And ChkSpread1
                    iRow += 1
                    sMsg = "Problem with data in row" & Str(iRow) & Environment.NewLine & vbLf
                    'this is the iVar vector entities, so should be the same length
                    iVar = -1
                    Do While iVar < iVarNum - 1 And ChkSpread1
                        iVar += 1
                        ' Empty cells also fail TryParse, so a gap inside the data block is
                        ' reported like bad text.
                        If Not Double.TryParse(.Cells(iRow, iVar).Text, dVal) Then
                            ChkSpread1 = False
                            sMsg += "Column" & Str(iVar + 1) & " contains non-numeric characters."
                            .SetActiveCell(iRow, iVar)
                        End If
                    Loop
                Loop

                If Not ChkSpread1 Then
                    'points to a problem
                    Dim sMsgBoxTitle As String = "EZ-Quant Regression Analysis"
                    Dim sDisplayOpt As String = "/O"
                    Display_Dialog(sMsg, sMsgBoxTitle, sDisplayOpt)
                End If
            End With
        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "ChkSpread1")
        End Try

    End Function

    ''' <summary>
    ''' Copies the entry sheet into dData, rebuilds the per-column descriptions, digit counts and
    ''' Tran flags, and sets lCases. Row 0 supplies the descriptions and rows 1 to the last data row
    ''' supply the cases, so sheet cell (r, c) becomes dData(r-1, c+1). Index errors and values that
    ''' CDbl cannot convert show the data-error dialog and return False.
    ''' </summary>
    Friend Function ReadDataFromSpread(ByRef SpdSht As SheetView) As Boolean

        Dim sTmpMsg As String
        Dim sMsg As String = ("There appears to be an error in your data." & Environment.NewLine &
          "Please check your input before continuing." & Environment.NewLine & Environment.NewLine &
          "If the problem continues, please note the message below and report the problem." &
          Environment.NewLine & Environment.NewLine &
          "Error Desc = ")

        Try
            Dim iCol, iRow As Integer
            With SpdSht
                ' The second bound is ColumnCount rather than ColumnCount-1 because column 0 is
                ' left unused. Example: 3 columns with data in rows 1 to 10 give dData(0 to 9, 0
                ' to 3).
                ReDim dData(.GetLastNonEmptyRow(NonEmptyItemFlag.Data) - 1, .ColumnCount)
                ' ReDim Preserve resizes Vbl to one entry per column plus slot 0 and keeps the
                ' existing coefficients and flags. Tran, by contrast, is rebuilt from scratch.
                ReDim Preserve Vbl(.ColumnCount)
                ReDim Tran(.ColumnCount)

                For iCol = 1 To .ColumnCount
                    With .Cells(0, iCol - 1)
                        ' Text containing "describe", such as the prompts from FirstDataRow_SetUp,
                        ' is kept as the description, and so is any other text. Only an empty cell
                        ' gets a generated name: "Dep Var" for the first column and "Indep Var 1",
                        ' "Indep Var 2" and so on for later ones.
                        If .Text.ToLower.IndexOf("describe") >= 0 Then
                            Vbl(iCol).sDesc = .Text
                        ElseIf String.IsNullOrEmpty(.Text) Then
                            Vbl(iCol).sDesc = If(iCol = 1, "Dep Var", "Indep Var" + Str(iCol - 1))
                        Else
                            Vbl(iCol).sDesc = .Text
                        End If
                    End With
                    Vbl(iCol).iRgtDP = 0
                    Vbl(iCol).iSigDgts = 0
                    ' Both transforms start out allowed, and only the data rows below can withdraw
                    ' them.
                    Tran(iCol).bCanLog = True
                    Tran(iCol).bCanInv = True
                    Tran(iCol).bLog = False
                    Tran(iCol).bInv = False
                Next iCol

                For iRow = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    For iCol = 1 To .ColumnCount
                        With .Cells(iRow, iCol - 1)
                            ' Example: a column holding a 0 loses both bCanLog and bCanInv, while
                            ' a column holding -2 loses only bCanLog.
                            dData(iRow - 1, iCol) = CDbl(.Value)
                            If dData(iRow - 1, iCol) <= 0 Then Tran(iCol).bCanLog = False
                            If dData(iRow - 1, iCol) = 0 Then Tran(iCol).bCanInv = False
                            ' Digit counts here come from Str of the stored Double rather than the
                            ' sheet text, so trailing zeros typed in the sheet are not counted.
                            Dim iRtDp As Integer = iDigits_RightOfDec(Str(dData(iRow - 1, iCol)))
                            If iRtDp > Vbl(iCol).iRgtDP Then Vbl(iCol).iRgtDP = iRtDp

                            Dim iSigDg As Integer = iSigDigits(Str(dData(iRow - 1, iCol)))
                            If iSigDg > Vbl(iCol).iSigDgts Then Vbl(iCol).iSigDgts = CShort(iSigDg)
                        End With
                    Next iCol
                Next iRow

            End With


            ' lCases is the number of cases in the data array.
            lCases = dData.GetUpperBound(0) + 1
            ' lCases, set above, is dData's row count, one row per sheet row from 1 to the last
            ' data row, and RegStats keeps the same value.
            RegStats.lCases = lCases


            ProcFlags.ReadAgain = False
            ProcFlags.OKToSave = True
            ' With only one independent variable, the curve options are refreshed at once. The
            ' argument is 2 because that variable sits in Tran column 2.
            If iVarNum = 2 Then
                EnableTransform(2)
            End If
            Return True

        Catch excpt As IndexOutOfRangeException
            sTmpMsg = $"{sMsg} {excpt.Message}"
            Dim sMsgTitle As String = "EZ-Quant Regression Analysis"
            Dim sDisplayOpt As String = "/O"
            Display_Dialog(sTmpMsg, sMsgTitle, sDisplayOpt)
            Return False
        Catch excpt As InvalidCastException
            sTmpMsg = $"{sMsg} {excpt.Message}"
            Dim sMsgTitle As String = "EZ-Quant Regression Analysis"
            Dim sDisplayOpt As String = "/O"
            Display_Dialog(sTmpMsg, sMsgTitle, sDisplayOpt)
            Return False

        Catch excpt As Exception
            sTmpMsg = excpt.Message
            Display_Error(sTmpMsg, Err.Number, "ReadDataFromSpread")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enables the curve-type radio buttons from the Tran flags. Option 0 is always available,
    ''' option 1 needs bCanLog for column 1, and option 2 needs bCanLog for both column 1 and column
    ''' iVar. If the checked option ends up disabled, option 0 is checked instead. Example: a
    ''' dependent column containing 0 disables both option 1 and option 2.
    ''' </summary>
    Private Sub EnableTransform(ByRef iVar As Integer)
        'IN THE MATURE OF TIME, SHOULD CALL THIS DIRECTLY WITH NO PASS OF iVar, BUT INSTEAD USE
        'iVarNum AS A GLOBAL
        Try

            Dim f As Regress_form
            f = EZQforms.RegressForm
            f.optCrvType_0.Enabled = True

            If Tran(1).bCanLog Then
                f.optCrvType_1.Enabled = True
                f.optCrvType_2.Enabled = Tran(iVar).bCanLog
            Else
                f.optCrvType_1.Enabled = False
                f.optCrvType_2.Enabled = False
            End If

            ' When the checked option is still enabled, option 0 is simply set to unchecked, so
            ' the current choice stays as it is.
            If f.optCrvType_1.Checked Then
                f.optCrvType_0.Checked = Not f.optCrvType_1.Enabled()
            ElseIf f.optCrvType_2.Checked Then
                f.optCrvType_0.Checked = Not f.optCrvType_2.Enabled()
            End If
            f = Nothing

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "EnableTransform")
        End Try

    End Sub

    ''' <summary>
    ''' Handles a click on variable check box Index. Box 0 is never forced. For the other boxes,
    ''' unchecking the last checked box among 1 to iVarNum-1 checks the next one again, wrapping to
    ''' box 1. The curve frame is then shown when iVarNum is 2 or exactly one box is checked, and
    ''' EnableTransform gets that variable's Tran column. With more than one box checked, the frame
    ''' is hidden and ChooseCrv(0) returns to the linear curve.
    ''' </summary>
    Friend Sub chkIndVar_Click(Index As Integer)
        'This is called by clicking the check boxes on Regress_form under data input layout
        'Making it impossible to select no independent or dependant variables.
        Dim i, iNumOfIndVarChecked, ChkdIndepVarIndx, iIndex As Integer
        Try

            'index for all variable variables
            'iNumOfIndVarChecked is a counter of the number of variables actually checked
            'ChkdIndepVarIndx gets set to the index of the first checked variable it finds.  Subsequent code assumes this variable
            'was set to the last variable checked

            If Not chkVar(Index).Visible() Then Exit Sub

            ProcFlags.RegressAgain = True

            If Index > 0 Then  'only 0 if dep variable, and we do not allow this to be unchecked
                If chkVar(Index).CheckState = CheckState.Unchecked Then
                    'if the variables is unchecked, make sure at least one other is checked
                    iNumOfIndVarChecked = 0

                    For i = 1 To iVarNum - 1
                        If chkVar(i).CheckState <> CheckState.Unchecked Then iNumOfIndVarChecked += 1
                    Next i

                    If iNumOfIndVarChecked = 0 Then
                        ' Example: with iVarNum 4 there are boxes 1 to 3. Unchecking box 3 while
                        ' boxes 1 and 2 are clear checks box 1, because 3+1 is past iVarNum-1.
                        i = Index + 1
                        If i > iVarNum - 1 Then i = 1
                        chkVar(i).CheckState = CheckState.Checked  'the one on the next row
                    End If
                End If
            End If


            ' now we look to see if including just one index variable and plotting y vs. x.  If so, we
            'can enable and make visible the option for transform so that we can plot and graph a transform
            'of the y vs. x.
            iNumOfIndVarChecked = 0
            For i = 1 To iVarNum - 1
                If Not chkVar(i).CheckState = CheckState.Unchecked Then
                    iNumOfIndVarChecked += 1
                    ' ChkdIndepVarIndx ends up as the last checked box in the loop. The branch
                    ' below uses it only when exactly one box is checked, so there it names that
                    ' single box.
                    ChkdIndepVarIndx = i
                End If
            Next i

            With EZQforms.RegressForm
                If iNumOfIndVarChecked > 1 Then
                    .fmeChooseCrv.Visible = False
                    ChooseCrv(0)
                ElseIf iVarNum = 2 Then
                    .fmeChooseCrv.Visible = True
                    iIndex = 2
                    EnableTransform(iIndex)
                ElseIf ChkdIndepVarIndx > 0 Then
                    'if we get to here iNumOfIndVarChecked = 1
                    .fmeChooseCrv.Visible = True
                    ' Box i corresponds to Tran column i+1, the same offset that SetPointers gives
                    ' iPtr.
                    iIndex = ChkdIndepVarIndx + 1
                    EnableTransform(iIndex)
                Else
                    .fmeChooseCrv.Visible = False
                End If
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "chkIndVar_Click")
        End Try


    End Sub

    ''' <summary>
    ''' Returns the check box for Ndx 1 to 5, and chkIndVar_0 for 0 or any other value.
    ''' </summary>
    Friend Function chkVar(ByRef Ndx As Integer) As CheckBox
        chkVar = EZQforms.RegressForm.chkIndVar_0
        Try

            With EZQforms.RegressForm
                Select Case Ndx
                    Case 1 : chkVar = .chkIndVar_1
                    Case 2 : chkVar = .chkIndVar_2
                    Case 3 : chkVar = .chkIndVar_3
                    Case 4 : chkVar = .chkIndVar_4
                    Case 5 : chkVar = .chkIndVar_5
                End Select
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "chkVar")
        End Try


    End Function

    ''' <summary>
    ''' Returns curve option 1 or 2 for those indexes, and option 0 for any other value.
    ''' </summary>
    Friend Function optCrv(ByRef Ndx As Integer) As RadioButton
        optCrv = EZQforms.RegressForm.optCrvType_0
        Try
            With EZQforms
                Select Case Ndx
                    Case 1 : optCrv = .RegressForm.optCrvType_1
                    Case 2 : optCrv = .RegressForm.optCrvType_2
                End Select
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "optCrv")
        End Try


    End Function

    ''' <summary>
    ''' Stores the new curve index and sets RegressAgain only when the index changes, so choosing
    ''' the same curve again does not request a new regression.
    ''' </summary>
    Friend Sub ChooseCrv(Index As Integer)
        If Index <> giCrvNdx Then
            ProcFlags.RegressAgain = True
            giCrvNdx = Index
        End If
    End Sub


    ''' <summary>
    ''' Builds the equation label for the graph of one independent variable. The plain form is
    ''' returned when only one term is included, when exactly the intercept and one variable are
    ''' included, or when the curve index is above 0; for example, the intercept plus X1 on the
    ''' linear curve gives "Y = a + bX". Otherwise an adjusted form moves the other included terms
    ''' to the right side. With the intercept and X1 to X3 included and X2 selected, the result is
    ''' "Y' = a + b2(X2)  =  Y - b(X) - b3(X3)".
    ''' </summary>
    Friend Function BuildEqn_2D(ByRef VariableIndex_Selected As Integer) As String

        Dim S, SArray As String
        Dim VarIndx, CfIndx As Integer

        S = String.Empty
        SArray = String.Empty

        Try

            ' The leading operator depends on the intercept slot and the curve. It is a product
            ' for curves 1 and 2, a sum otherwise, and there is no intercept term at all when the
            ' intercept is excluded.
            If Vbl(iPtr(0)).bInc Then
                If (giCrvNdx = 1 Or giCrvNdx = 2) Then
                    S = " = a * "
                Else
                    S = " = a + "
                End If
            Else
                S = " = "
            End If

            ' CfIndx counts the included variables up to and including the selected one, which
            ' gives the coefficient number that sTermLabel needs. Example: with X1 excluded and X2
            ' selected it is 1, so the coefficient is b.
            CfIndx = 0
            For VarIndx = 1 To iVarNum - 1
                If Vbl(iPtr(VarIndx)).bInc Then CfIndx += 1
                If VarIndx = VariableIndex_Selected Then Exit For
            Next VarIndx

            S = S & sTermLabel(CfIndx, VariableIndex_Selected)
            ' For curves 0 to 2, every term label ends in a three-character joiner, " + " or " *
            ' ", so three characters are cut after the last term.
            S = Left$(S, S.Length - 3)

            If RegStats.iInc = 1 Or ((RegStats.iInc = 2) And (Vbl(iPtr(0)).bInc)) Or giCrvNdx > 0 Then
                'Build string sArray when no other variables included OR with log transform
                SArray = "Y" & S
                Return SArray
            Else
                SArray = "Y'" & S & "  =  Y"
                CfIndx = 0
                ' The second pass rebuilds each other included term with its own coefficient
                ' number and subtracts it, skipping the selected variable.
                For VarIndx = 1 To iVarNum - 1
                    If Vbl(iPtr(VarIndx)).bInc Then
                        CfIndx = CfIndx + 1
                        If VarIndx <> VariableIndex_Selected Then
                            'no need to recalculate the title sCoa and subtract sVariable from the title string
                            S = " - " & sTermLabel(CfIndx, VarIndx)
                            S = Left$(S, Len(S) - 3)
                            SArray &= S
                        End If
                    End If
                Next VarIndx
            End If

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "BuildEqn_2D")
        End Try

        Return SArray
    End Function


    ''' <summary>
    ''' Lays out the Data Summary sheet: the case count, a table of average, minimum, maximum and
    ''' standard deviation per variable, and the lower triangle of the correlation matrix from
    ''' Computations.dCorr. It also records the matrix cell block for Handle_spdShow_DblClick.
    ''' Example with iVarNum 3: statistics rows 5 to 7, section title at row 9, header rows 11 and
    ''' 12, matrix rows 13 to 15 in columns 1 to 3, and the hint at row 16, for 17 rows in all.
    ''' </summary>
    Friend Function bSetCorrCoeffText(ByRef FPSpd As FpSpread, ByRef FPsheet As SheetView) As Boolean
        Dim iVar, iRow, iCol, iRStart As Integer

        Try

            FPSpd.AllowCellOverflow = True

            With FPsheet
                ' Setting zero rows and columns first throws away all old content and styles
                ' before the sheet is rebuilt.
                .RowCount = 0
                .ColumnCount = 0

                Dim GridLine1 As GridLine = New GridLine(GridLineType.Flat, EZQ_Color.Gridline)

                .HorizontalGridLine = GridLine1
                .VerticalGridLine = GridLine1
                .ColumnHeaderRowCount = 0
                .RowHeaderColumnCount = 0
                ' The sheet starts oversized, with at least 5 columns and four times as many rows,
                ' so every cell index used later exists. RowCount and ColumnCount are cut back
                ' near the end.
                .ColumnCount = Math.Max((Computations.dCorr.GetUpperBound(0) + 1), 5)
                .RowCount = 4 * .ColumnCount

                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Hdr_Back
                    .CellType = New TextCellType
                    .Locked = True
                    .VerticalAlignment = CellVerticalAlignment.Center
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                End With

                Dim TextCellType1 As New TextCellType
                With TextCellType1
                    .Multiline = False
                    .WordWrap = True
                End With

                ' Row 4 holds the statistic headings in columns 1 to 4. Rows 0 to 3 are filled
                ' after sizing, with rows 1 and 3 as thin spacers.
                iRow = 4
                For iCol = 1 To 4
                    With .Cells(iRow, iCol)
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .CellType = TextCellType1
                        .Font = EZQ_Font.RowAndColTitleFontBold
                        Select Case iCol
                            Case 1 : .Text = "Average Value"
                            Case 2 : .Text = "Minimum Value"
                            Case 3 : .Text = "Maximum Value"
                            Case 4 : .Text = "Standard Deviation"
                        End Select
                    End With
                Next iCol

                For iVar = 1 To iVarNum
                    iRow += 1
                    .Cells(iRow, 0).HorizontalAlignment = CellHorizontalAlignment.Left

                    If String.IsNullOrEmpty(Vbl(iVar).sDesc) Then
                        If iVar = 1 Then
                            .Cells(iRow, 0).Text = "Y"
                        Else
                            .Cells(iRow, 0).Text = "X" & iVar - 1
                        End If
                    Else
                        .Cells(iRow, 0).Text = Vbl(iVar).sDesc
                    End If

                    For iCol = 1 To 4
                        .Cells(iRow, iCol).BackColor = EZQ_Color.Info_Back
                        .Cells(iRow, iCol).Font = EZQ_Font.OutputFont
                    Next iCol

                    ' Averages and standard deviations get one more decimal place than the
                    ' variable's iRgtDP, while minimum and maximum use iRgtDP itself.
                    Dim nT1 As New NumberCellType
                    With nT1
                        .ShowSeparator = True
                        .DecimalPlaces = Vbl(iVar).iRgtDP + 1
                    End With
                    Dim nT2 As New NumberCellType
                    With nT2
                        .ShowSeparator = True
                        .DecimalPlaces = Vbl(iVar).iRgtDP
                    End With

                    .Cells(iRow, 1).CellType = nT1
                    .Cells(iRow, 1).Value = Vbl(iVar).dAvg
                    .Cells(iRow, 2).CellType = nT2
                    .Cells(iRow, 2).Value = Vbl(iVar).dMinVal
                    .Cells(iRow, 3).CellType = nT2
                    .Cells(iRow, 3).Value = Vbl(iVar).dMaxVal
                    .Cells(iRow, 4).CellType = nT1
                    .Cells(iRow, 4).Value = Vbl(iVar).dStdDev

                Next iVar

                ' The section title goes two rows past the statistics block, at iRStart, with
                ' spacers at iRStart-1 and iRStart+1. The column headings and variable names
                ' follow on the next two rows.
                iRow += 2
                iRStart = iRow
                iRow += 2

                For iCol = 1 To iVarNum
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow, iCol).CellType = TextCellType1
                    .Cells(iRow, iCol).Font = EZQ_Font.RowAndColTitleFontBold
                    If iCol = 1 Then
                        .Cells(iRow, iCol).Text = "Dependent Variable (Y)"
                    Else
                        .Cells(iRow, iCol).Text = "Independent Variable " & ((iCol - 1).ToString)
                    End If
                    .Cells(iRow + 1, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow + 1, iCol).CellType = TextCellType1
                    If String.IsNullOrEmpty(Vbl(iCol).sDesc) Then
                        If iCol = 1 Then
                            .Cells(iRow + 1, iCol).Text = "Y"
                        Else
                            .Cells(iRow + 1, iCol).Text = "X" & iCol - 1
                        End If
                    Else
                        .Cells(iRow + 1, iCol).Text = Vbl(iCol).sDesc
                    End If

                Next iCol
                iRow += 1
                Dim nCor As New NumberCellType
                nCor.DecimalPlaces = 6
                ' The matrix starts on the row after the names row and in column 1, so matrix cell
                ' (i, j) sits at row CorrCoeffRowStart+i-1, column j.
                CorrCoeffRowStart = iRow + 1
                CorrCoeffColStart = 1

                For iVar = 1 To iVarNum
                    iRow += 1
                    .Cells(iRow, 0).HorizontalAlignment = CellHorizontalAlignment.Left

                    If String.IsNullOrEmpty(Vbl(iVar).sDesc) Then
                        If iVar = 1 Then
                            .Cells(iRow, 0).Text = "Y"
                        Else
                            .Cells(iRow, 0).Text = "X" & iVar - 1
                        End If
                    Else
                        .Cells(iRow, 0).Text = Vbl(iVar).sDesc
                    End If
                    .Cells(iRow, 1, iRow, iVarNum).BackColor = EZQ_Color.Info_Back
                    ' Only cells with column <= row are filled, which gives the lower triangle.
                    ' Diagonal cells keep the text cell type, while the others show six decimals.
                    ' Cells above the diagonal stay empty, and Handle_spdShow_DblClick ignores
                    ' them because of that.
                    For iCol = 1 To iVar
                        If iVar <> iCol Then .Cells(iRow, iCol).CellType = nCor
                        .Cells(iRow, iCol).Value = Computations.dCorr(iVar, iCol)
                        .Cells(iRow, iCol).Font = EZQ_Font.OutputFont
                    Next iCol
                Next iVar

                CorrCoeffRowEnd = iRow
                CorrCoeffColEnd = iVarNum

                iRow += 1
                .RowCount = iRow + 1
                ' The final width is iVarNum+1 columns, but never fewer than 5, which the label
                ' column and the four statistics columns need.
                If iVarNum + 1 < 5 Then
                    .ColumnCount = 5
                Else
                    .ColumnCount = iVarNum + 1
                End If
                SizeRowsAndCols(FPsheet, False, 1.1F, 1.1F)
                .Cells(0, 0).Text = "Data Summary"
                .Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(0, 0).Font = EZQ_Font.RowAndColTitleFontBold

                .Rows(1).Height = 10

                ' Row 2 puts the case count in column 0 next to its label in column 1.
                .Cells(2, 0).Text = lCases.ToString + " "
                .Cells(2, 0).BackColor = EZQ_Color.Info_Back
                .Cells(2, 0).Font = EZQ_Font.OutputFont
                .Cells(2, 1).Text = " Number of Observations"
                .Cells(2, 1).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(2, 1).Font = EZQ_Font.RowAndColTitleFontBold

                .Rows(3).Height = 10

                .Rows(iRStart - 1).Height = 10
                .Cells(iRStart, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(iRStart, 0).Text = "Correlation Coefficients Between Variable Pairs"
                .Cells(iRStart, 0).Font = EZQ_Font.RowAndColTitleFontBold
                .Rows(iRStart + 1).Height = 10
                .Cells(iRow, 1).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(iRow, 1).Font = EZQ_Font.OutputFontSmaller
                .Cells(iRow, 1).Text = "Double-click on a coefficient to obtain a scatterplot"

                .SetActiveCell(0, 0)

            End With


            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bSetCorrCoeffText")
        End Try
    End Function
    ''' <summary>
    ''' Lays out the regression results sheet. It has a heading row, one row per included term with
    ''' the coefficient, computed T value and inclusion assurance, then two blocks of summary
    ''' statistics. Terms follow iPtr order, with the intercept first when it is included. Example
    ''' with the intercept and two variables: term rows 3 to 5, the Summary Statistics title at row
    ''' 7, the first statistics headings and values at rows 9 and 10, the second at rows 12 and 13,
    ''' for 14 rows in all.
    ''' </summary>
    Friend Function bSetRegressResultsText(ByRef FPSpd As FpSpread, ByRef FPsheet As SheetView) As Boolean
        'Set output on FPsheet

        Try

            Dim iCol, iRow As Integer


            Dim iCoeff, iVar, iRow2, iVarPtr As Integer

            Dim sCoa As String
            '
            Dim iRGT, ColOfst As Integer


            sCoa = String.Empty

            FPSpd.AllowCellOverflow = True

            With FPsheet
                .RowCount = 0
                .ColumnCount = 0

                Dim GridLine1 As GridLine = New GridLine(GridLineType.Flat, EZQ_Color.Gridline)

                .HorizontalGridLine = GridLine1
                .VerticalGridLine = GridLine1
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 1
                .ColumnHeader.Rows(0).Height = 16
                .ColumnHeader.DefaultStyle.BackColor = EZQ_Color.Hdr_Back
                ' ColOfst fixes the data columns: the headings go in columns ColOfst-1 to
                ' ColOfst+2, which is 1 to 4, leaving column 0 for the coefficient labels.
                ColOfst = 2 '...if do ksNewWs, this needs to be 3
                .ColumnCount = 3 + ColOfst
                ' 30 rows is only a working size; RowCount is cut to the rows actually used after
                ' both statistics blocks.
                .RowCount = 30
                .FrozenRowCount = 0

                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Hdr_Back
                    .CellType = New TextCellType
                    .Locked = True
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .Font = EZQ_Font.OutputFont
                End With

                Dim TextCellType1 As New TextCellType
                With TextCellType1
                    .Multiline = False
                    .WordWrap = True
                End With

                Dim x1T As New NumberCellType
                With x1T
                    .DecimalPlaces = 4
                    .ShowSeparator = True
                End With

                Dim x2T As New NumberCellType
                With x2T
                    .DecimalPlaces = 6
                End With

                Dim x3T As New NumberCellType 'T-Value
                With x3T
                    .DecimalPlaces = 4
                    .ShowSeparator = True
                End With

                Dim x4T As New NumberCellType  '+/- STEP
                With x4T
                    ' The standard error cells use the dependent variable's decimal places plus
                    ' one, because iPtr(iVarNum) points at the dependent column.
                    .DecimalPlaces = Vbl(iPtr(iVarNum)).iRgtDP + 1
                    .ShowSeparator = True
                End With

                Dim x5T As New NumberCellType 'Assurance
                With x5T
                    .DecimalPlaces = 0
                    .ShowSeparator = True
                End With

                ' Row 2 holds the column headings, and the term rows start at row 3.
                iRow = 2
                'heading row
                For iCol = ColOfst - 1 To ColOfst + 2
                    With .Cells(iRow, iCol)
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .CellType = TextCellType1
                        .Font = EZQ_Font.RowAndColTitleFontBold
                        Select Case iCol
                            Case ColOfst - 1 : .Text = "Variable"
                            Case ColOfst : .Text = "Coefficient Value"
                            Case ColOfst + 1 : .Text = "Computed T-Value"
                            Case ColOfst + 2 : .Text = "Inclusion Assurance (%)"
                        End Select
                    End With
                Next iCol

                iCoeff = 0
                For iVar = 0 To iVarNum - 1
                    iVarPtr = iPtr(iVar)

                    ' Only included terms get a row. The intercept shows "a" and "Intercept". Each
                    ' included variable gets the next coefficient number and the label of its
                    ' position, plus its description if it has one; for example, with X1 excluded,
                    ' X2 is labeled b and X2.
                    If Vbl(iVarPtr).bInc Then
                        iRow += 1
                        If iVarPtr = 0 Then
                            .Cells(iRow, 0).Text = sCoeffLabel(0).Trim
                            .Cells(iRow, 1).Text = sVarLabel(0)
                        Else
                            iCoeff += 1
                            .Cells(iRow, 0).Text = sCoeffLabel(iCoeff).Trim
                            .Cells(iRow, 1).Text = sVarLabel(iVar)
                            If Not Vbl(iVarPtr).sDesc = "" Then
                                .Cells(iRow, 1).Text &= " is " & Vbl(iVarPtr).sDesc
                            End If
                        End If
                        .Cells(iRow, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(iRow, 1).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(iRow, 0).Font = EZQ_Font.OutputFontSmall
                        .Cells(iRow, 1).Font = EZQ_Font.OutputFontSmall

                        ' For bDispLnCoeff the coefficient is written as the text "e^" followed by
                        ' its value, so that cell holds no number.
                        If Vbl(iVarPtr).bDispLnCoeff Then
                            .Cells(iRow, 2).Text = "e^" & Trim$(Vbl(iVarPtr).dCoeff.ToString)
                        Else
                            ' iDigits_RightOfDec_Display either returns a decimal count for a
                            ' number cell or leaves scientific text in sCoa. sCoa is cleared at
                            ' the start of every call, so text from an earlier row does not carry
                            ' over.
                            Dim iDRow As Integer = iDigits_RightOfDec_Display(Vbl(iVarPtr).dCoeff.ToString, sCoa, 15, 12)
                            If String.IsNullOrEmpty(sCoa) Then
                                Dim nTDisp As New NumberCellType
                                nTDisp.DecimalPlaces = iDRow
                                nTDisp.ShowSeparator = True
                                nTDisp.MaximumValue = 99999999999999.0
                                nTDisp.MinimumValue = -nTDisp.MaximumValue
                                .Cells(iRow, 2).CellType = nTDisp
                                .Cells(iRow, 2).Value = Vbl(iVarPtr).dCoeff
                            Else
                                'with string version of iDigits_RightOfDec_Display(...), 
                                'it fills sCoa has string and returns integer of rt of dec (-1 if error)
                                .Cells(iRow, 2).Text = sCoa
                            End If
                        End If
                        .Cells(iRow, 3).CellType = x1T
                        .Cells(iRow, 3).Value = Vbl(iVarPtr).dTCalc
                        .Cells(iRow, 4).CellType = New TextCellType
                        .Cells(iRow, 4).Text = Vbl(iVarPtr).InclAssure.ToString("###.0")
                        .Cells(iRow, 2, iRow, 4).BackColor = EZQ_Color.Info_Back
                        .Cells(iRow, 2, iRow, 4).Font = EZQ_Font.OutputFont
                        .Cells(iRow, 0, iRow, 4).VerticalAlignment = CellVerticalAlignment.Center

                    End If
                Next iVar

                'this was a bug in the VB6.  iRow was not incremented, so overwrote the last coefficient row
                iRow2 = iRow + 2
                ' iRow2, two rows past the last term row, holds the Summary Statistics title. The
                ' first heading row sits two rows further down, which leaves a spacer row on each
                ' side of the title.
                iRow = iRow2 + 2

                For iCol = ColOfst - 1 To ColOfst + 2
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow, iCol).CellType = TextCellType1
                    .Cells(iRow, iCol).Font = EZQ_Font.RowAndColTitleFontBold
                    .Cells(iRow + 1, iCol).BackColor = EZQ_Color.Info_Back
                    .Cells(iRow + 1, iCol).Font = EZQ_Font.OutputFont
                    .Cells(iRow + 1, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow + 1, iCol).VerticalAlignment = CellVerticalAlignment.Center
                    Select Case iCol
                        Case ColOfst - 1 'R Squared value
                            .Cells(iRow, iCol).Text = "R squared"
                            .Cells(iRow + 1, iCol).Value = RegStats.dRsq
                            .Cells(iRow + 1, iCol).CellType = x2T
                        Case ColOfst   'Adjusted R Squared value
                            .Cells(iRow, iCol).Text = "Adjusted R squared"
                            .Cells(iRow + 1, iCol).Text = RegStats.dRsqAdj
                            .Cells(iRow + 1, iCol).CellType = x2T
                        Case ColOfst + 1 'Standard Error
                            ' For curves 1 and 2 the log-based value is formatted through
                            ' iDigits_RightOfDec_Display with limits 12 and 9. For other curves
                            ' the dependent variable's decimal places apply through x4T.
                            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                                'Check for overflow for standard error
                                .Cells(iRow, iCol).Text = "Regression Std Error (log-based)"
                                iRGT = iDigits_RightOfDec_Display(RegStats.dStdErrLogs.ToString, sCoa, 12, 9)
                                If String.IsNullOrEmpty(sCoa) Then
                                    Dim nTDisp As New NumberCellType
                                    nTDisp.DecimalPlaces = iRGT
                                    nTDisp.ShowSeparator = True
                                    .Cells(iRow + 1, iCol).CellType = nTDisp
                                    .Cells(iRow + 1, iCol).Value = RegStats.dStdErrLogs
                                Else
                                    'with string version of iDigits_RightOfDec_Display(...), 
                                    'it fills sCoa has string and returns integer of rt of dec (-1 if error)
                                    .Cells(iRow + 1, iCol).Text = sCoa
                                End If

                            Else
                                .Cells(iRow, iCol).Text = "Regression Std Error" 'ColOfst + 1 Row[2]
                                .Cells(iRow + 1, iCol).CellType = x4T
                                .Cells(iRow + 1, iCol).Value = RegStats.dStdErr
                            End If
                        Case ColOfst + 2
                            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                                'Check for overflow for standard error
                                .Cells(iRow, iCol).Text = "Dep Var Std Deviation (log-based)"
                                iRGT = iDigits_RightOfDec_Display(RegStats.dStdDevY.ToString, sCoa, 12, 9)
                                If String.IsNullOrEmpty(sCoa) Then
                                    Dim nTDisp As New NumberCellType
                                    nTDisp.DecimalPlaces = iRGT
                                    nTDisp.Separator = ","
                                    nTDisp.ShowSeparator = True
                                    .Cells(iRow + 1, iCol).CellType = nTDisp
                                    .Cells(iRow + 1, iCol).Value = RegStats.dStdDevY
                                Else
                                    'with string version of iDigits_RightOfDec_Display(...), 
                                    'it fills sCoa has string and returns integer of rt of dec (-1 if error)
                                    .Cells(iRow + 1, iCol).Text = sCoa
                                End If
                            Else
                                .Cells(iRow, iCol).Text = "Dep Var Std Deviation" 'ColOfst + 1 Row[2]
                                .Cells(iRow + 1, iCol).CellType = x4T
                                .Cells(iRow + 1, iCol).Value = RegStats.dStdDevY
                            End If
                    End Select
                Next iCol

                ' The second statistics block starts three rows after the first heading row, which
                ' leaves one spacer row after the first values.
                iRow += 3

                For iCol = ColOfst - 1 To ColOfst + 2
                    .Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow, iCol).CellType = TextCellType1
                    .Cells(iRow, iCol).Font = EZQ_Font.RowAndColTitleFontBold
                    .Cells(iRow + 1, iCol).BackColor = EZQ_Color.Info_Back
                    .Cells(iRow + 1, iCol).Font = EZQ_Font.OutputFont
                    .Cells(iRow + 1, iCol).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow + 1, iCol).VerticalAlignment = CellVerticalAlignment.Center

                    Select Case iCol
                        Case ColOfst - 1 'Assurance for F-Statistic and T-Statistics
                            .Cells(iRow, iCol).Text = "Comparison Assurance (%_Confidence)"
                            .Cells(iRow + 1, iCol).CellType = New TextCellType

                            ' CompAssure, like each inclusion assurance, is placed as text with
                            ' one decimal. Because "###.0" drops the leading zero, 0.5 shows as
                            ' ".5".
                            .Cells(iRow + 1, iCol).Text = RegStats.CompAssure.ToString("###.0")
                        Case ColOfst   'F statistic
                            .Cells(iRow, iCol).Text = "F Statistic"
                            .Cells(iRow + 1, iCol).CellType = x3T
                            .Cells(iRow + 1, iCol).Value = RegStats.dFCalc
                        Case ColOfst + 1 'Regression degree of freedom.
                            .Cells(iRow, iCol).Text = "Regression Deg Frdm"
                            .Cells(iRow + 1, iCol).CellType = x5T
                            .Cells(iRow + 1, iCol).Value = RegStats.DFParm
                        Case ColOfst + 2 'Residual Degree of freedom
                            .Cells(iRow, iCol).Text = "Residual Deg Frdm"
                            .Cells(iRow + 1, iCol).CellType = x5T
                            .Cells(iRow + 1, iCol).Value = RegStats.DFRes
                    End Select
                Next iCol

                ' RowCount is cut to the second values row, which discards the unused working
                ' rows.
                iRow += 1
                .RowCount = iRow + 1

                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .Locked = True
                End With

                SizeRowsAndCols(FPsheet, False, 1.1F, 1.1F)

                .Cells(0, 0).Text = "Coefficients Estimated by Regression:"
                .Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(0, 0).Font = EZQ_Font.RowAndColTitleFontBold
                .Rows(1).Height = 10
                ' Rows iRow2-1, iRow2+1 and iRow2+4 are the spacer rows around the title and
                ' between the two statistics blocks, each set to height 10.
                .Rows(iRow2 - 1).Height = 10
                .Cells(iRow2, 0).Text = "Summary Statistics:"
                .Cells(iRow2, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(iRow2, 0).Font = EZQ_Font.RowAndColTitleFontBold
                .Rows(iRow2 + 1).Height = 10
                .Rows(iRow2 + 4).Height = 10
                .SetActiveCell(1, 0)

            End With
            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bSetRegressResultsText")
        End Try
    End Function

    ''' <summary>
    ''' Lays out the residuals sheet with one row per case: item number, actual dependent value, the
    ''' value from YPred, their difference, and the difference as a percent of the actual value.
    ''' Example: an actual value of 50 and a calculated value of 45 give a difference of 5 and
    ''' 10.0%.
    ''' </summary>
    Friend Function bSetPctDiffText(ByRef FPSpd As FpSpread, ByRef FPsheet As SheetView) As Boolean

        Try
            Dim iV, iVarIn As Integer
            Dim iRow, Irowsprep As Integer
            Dim dYCalc As Double

            ' There is one sheet row per dData row, so dData must hold the current data from
            ' ReadDataFromSpread.
            Irowsprep = UBound(dData, 1) + 1

            FPSpd.AllowCellOverflow = True

            With FPsheet
                .RowCount = 0
                .ColumnCount = 0

                Dim GridLine1 As New GridLine(GridLineType.Flat, EZQ_Color.Gridline)

                .HorizontalGridLine = GridLine1
                .VerticalGridLine = GridLine1
                .RowHeaderColumnCount = 0
                .ColumnHeaderRowCount = 1

                .ColumnHeader.DefaultStyle.BackColor = EZQ_Color.Hdr_Back
                .ColumnHeader.DefaultStyle.VerticalAlignment = CellVerticalAlignment.Bottom
                Dim iColOfset As Integer = 1
                ' Four data columns follow the frozen item-number column 0.
                .ColumnCount = 4 + iColOfset
                'redim to number of data point rows
                .RowCount = Irowsprep
                .FrozenColumnCount = 1

                Dim TextCellType1 As New TextCellType
                Dim TextCellTypeH As New TextCellType
                With TextCellTypeH
                    .Multiline = False
                    .WordWrap = True
                End With

                With .ColumnHeader.Cells(0, 0, 0, .ColumnCount - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .CellType = TextCellTypeH
                    .Font = EZQ_Font.RowAndColTitleFontBold
                    .BackColor = EZQ_Color.Hdr_Back
                End With

                .ColumnHeader.Cells(0, 0).Text = "Item"
                .ColumnHeader.Cells(0, 1).Text = "Actual Value"
                .ColumnHeader.Cells(0, 2).Text = "Calculated Value"
                .ColumnHeader.Cells(0, 3).Text = "Difference (Actual-Calc'd)"
                .ColumnHeader.Cells(0, 4).Text = "% Diff (Diff/Actual)"

                ' Actual, calculated and difference values share the dependent variable's decimal
                ' places, and the percentage shows one decimal.
                Dim x1 As New NumberCellType
                x1.ShowSeparator = True
                x1.DecimalPlaces = Vbl(iPtr(iVarNum)).iRgtDP
                x1.MaximumValue = 99999999999999.0
                x1.MinimumValue = -x1.MaximumValue

                Dim x2 As New NumberCellType
                x2.ShowSeparator = True
                x2.DecimalPlaces = 1

                For iRow = 0 To Irowsprep - 1
                    With .Cells(iRow, 0)
                        .CellType = TextCellType1
                        .VerticalAlignment = CellVerticalAlignment.Center
                        .HorizontalAlignment = CellHorizontalAlignment.Center
                        .BackColor = EZQ_Color.Hdr_Back
                        .Text = (iRow + 1).ToString
                    End With
                    .Cells(iRow, 1, iRow, 4).BackColor = EZQ_Color.Info_Back
                    .Cells(iRow, 1, iRow, 4).Font = EZQ_Font.OutputFont
                    .Cells(iRow, 1, iRow, 4).HorizontalAlignment = CellHorizontalAlignment.Right

                    ' This case's included independent values are packed into dData order inside
                    ' dProjData from index 1, the layout YPred reads. dProjData must already be
                    ' large enough for all included variables.
                    iVarIn = 0
                    For iV = 1 To iVarNum - 1
                        If Vbl(iPtr(iV)).bInc Then
                            iVarIn += 1
                            dProjData(iVarIn) = dData(iRow, iPtr(iV))
                        End If
                    Next iV

                    dYCalc = YPred(dProjData)

                    .Cells(iRow, 1, iRow, 3).CellType = x1
                    .Cells(iRow, 4).CellType = x2

                    .Cells(iRow, 1).Value = dData(iRow, iPtr(iVarNum))
                    .Cells(iRow, 2).Value = dYCalc
                    .Cells(iRow, 3).Value = (dData(iRow, iPtr(iVarNum)) - dYCalc)
                    ' (1 - calc/actual)*100 equals (actual - calc)/actual*100. Because this is
                    ' Double division, an actual value of 0 gives an infinite or NaN result rather
                    ' than an exception.
                    .Cells(iRow, 4).Value = (1 - dYCalc / dData(iRow, iPtr(iVarNum))) * 100
                    ' Negative differences are left-aligned. A calculated value of exactly 0 with
                    ' a difference that is not negative is centered, and all other rows keep the
                    ' right alignment set above.
                    If (dData(iRow, iPtr(iVarNum)) - dYCalc) < 0 Then
                        'negative number left justified
                        .Cells(iRow, 3).HorizontalAlignment = CellHorizontalAlignment.Left
                        .Cells(iRow, 4).HorizontalAlignment = CellHorizontalAlignment.Left
                    ElseIf dYCalc = 0 Then
                        .Cells(iRow, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(iRow, 4).HorizontalAlignment = CellHorizontalAlignment.Center
                    End If
                Next iRow
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .Locked = True
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With

                SizeRowsAndCols(FPsheet, True, 1.1F, 1.1F)

                .SetActiveCell(1, 0)

            End With
            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bSetPctDiffText")
            Return False
        End Try
    End Function
    ' used for Projection calculations
    Friend Function bSetRegressProjText(ByRef FPSpd As FpSpread, ByRef FPsheet As SheetView) As Boolean

        'this sub is also used in the grahping section, in which case it is used only display the information
        Dim bDisplayOnly As Boolean = False
        ' Builds the projection sheet. Each included term gets one row with its coefficient; each
        ' variable also gets an editable input in column 3 and a contribution formula in column 4.
        ' After the terms come a Projection row, an optional prediction interval block and an
        ' optional proposal row. The formulas call the custom functions Projections and Limits
        ' from Computations using R1C1 references, so the row positions here must match the ones
        ' that bGetRegressProjText and SaveProjForGraph read back. Example with the intercept and
        ' two variables: term rows 0 to 2, the Projection label at row 4, Y at row 5, interval
        ' rows 6 to 11, and the proposal at row 13.
        Dim iV, iVarPtr As Integer
        Dim iRow, irowSplit As Integer
        Dim FNumCol As Integer = 2 'frozen column
        Dim FNumRow As Integer = 0
        Dim ColWidth As Integer = 0
        Dim The_Projection_Calculations, sAddressList, sAddressProp As String
        The_Projection_Calculations = String.Empty
        sAddressList = String.Empty 'no log or inverse transform
        sAddressProp = String.Empty

        Dim HeightCoeff As Double

        Try
            ' bDisplayOnly becomes True when any included term has bDispLnCoeff set. Its only
            ' effect is to change the column 4 heading to "Projection".
            For iV = 0 To iVarNum - 1
                If Vbl(iPtr(iV)).bInc And Vbl(iPtr(iV)).bDispLnCoeff Then
                    bDisplayOnly = True
                    Exit For
                End If
            Next iV

            ' The address lists are built before the sheet. R1C1 row numbers start at 1, so
            ' counting from FNumRow and incrementing first gives the sheet row index plus one.
            ' Example: the intercept, X1 and X2 on sheet rows 0 to 2 give sAddressProp
            ' "r2c[-1],r3c[-1]" and sAddressList "r2c,r3c".
            iRow = FNumRow
            For iV = 0 To iVarNum - 1
                iVarPtr = iPtr(iV)
                If Vbl(iVarPtr).bInc Then
                    iRow += 1
                    If iVarPtr > 0 Then 'skip intercept
                        ' c[-1] is relative to a formula cell in column 4, so it reaches the input
                        ' in column 3. The plain c in sAddressList is used from a formula in
                        ' column 3, so it also points at column 3. The intercept is skipped
                        ' because it has no input.
                        sAddressProp &= "r" & Trim$(Str(iRow)) & "c[-1],"
                        sAddressList &= "r" & Trim$(Str(iRow)) & "c,"
                    End If
                End If
            Next iV
            ' Removes the trailing comma from each list. At least one independent variable must be
            ' included for there to be a comma to remove.
            sAddressProp = Left$(sAddressProp, sAddressProp.Length - 1)
            sAddressList = Left$(sAddressList, sAddressList.Length - 1)


            FPSpd.AllowCellOverflow = False
            With FPsheet
                .RowCount = 0
                .ColumnCount = 0
                ' Both custom functions are registered before any formula is assigned. R1C1 style
                ' with automatic calculation lets the formulas below recalculate as the inputs
                ' change.
                .AddCustomFunction(New Computations.Projections_FunctionInfo)
                .AddCustomFunction(New Computations.Limits_FunctionInfo)
                .ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
                .AutoCalculation = True
                Dim GridLine1 As GridLine = New GridLine(GridLineType.Flat, EZQ_Color.Gridline)

                .HorizontalGridLine = GridLine1
                .VerticalGridLine = GridLine1
                .ColumnHeaderRowCount = 1
                .RowHeaderColumnCount = 0

                ' The sheet starts at FNumCol+3 columns and 20 rows as a working size; RowCount is
                ' reduced near the end to the rows actually used.
                .ColumnCount = FNumCol + 3
                .RowCount = FNumRow + 20
                .FrozenRowCount = FNumRow
                .FrozenColumnCount = FNumCol

                Dim TextCellType1 As New TextCellType
                Dim TextCellTypeH As New TextCellType
                With TextCellTypeH
                    .Multiline = False
                    .WordWrap = True
                End With
                Dim x1 As New NumberCellType
                With x1
                    .DecimalPlaces = 1
                    .MaximumValue = 99.0
                    .MinimumValue = 0
                    .EnableSubEditor = False
                End With
                Dim x11 As New NumberCellType
                With x11
                    .DecimalPlaces = 3
                End With
                Dim x5 As New NumberCellType
                With x5
                    .DecimalPlaces = Vbl(iPtr(iVarNum)).iRgtDP + 1
                    .ShowSeparator = True
                    .Separator = ","
                    .MaximumValue = 99999999999999.0
                    .MinimumValue = -x5.MaximumValue

                End With


                ' Every cell starts locked, and only the input cells below are unlocked, so
                ' editing is limited to the variable values, the confidence and the proposal.
                With .Cells(0, 0, .RowCount - 1, .ColumnCount - 1)
                    .Locked = True

                End With


                With .ColumnHeader.Cells(0, 0, .ColumnHeaderRowCount - 1, .ColumnCount - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                    .CellType = TextCellTypeH
                    .Font = EZQ_Font.RowAndColTitleFontBold
                    .BackColor = EZQ_Color.Hdr_Back
                End With
                .ColumnHeader.Cells(0, 0).Text = " "
                .ColumnHeader.Cells(0, 1).Text = "Independent Variable"
                .ColumnHeader.Cells(0, 2).Text = "Coefficient Value"
                .ColumnHeader.Cells(0, 3).Text = "Indep Var Value"
                If bDisplayOnly Then
                    .ColumnHeader.Cells(0, 4).Text = "Projection"
                Else
                    .ColumnHeader.Cells(0, 4).Text = "Contribution to Projection"
                End If


                With .Cells(FNumRow, 0, .RowCount - 1, FNumCol - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Left
                    .VerticalAlignment = CellVerticalAlignment.Center
                    .CellType = TextCellTypeH
                    .Font = EZQ_Font.OutputFont
                    .BackColor = EZQ_Color.Hdr_Back
                End With
                ' Term rows start at FNumRow because iRow is incremented before each use.
                iRow = FNumRow - 1


                Dim iParm As Integer = 0
                For iV = 0 To iVarNum - 1
                    iVarPtr = iPtr(iV)
                    If Vbl(iVarPtr).bInc Then
                        iRow += 1
                        If iVarPtr = 0 Then
                            .Cells(iRow, 0).Text = sCoeffLabel(0).Trim
                            .Cells(iRow, 1).Text = sVarLabel(0)
                        Else
                            iParm += 1
                            .Cells(iRow, 0).Text = sCoeffLabel(iParm).Trim
                            .Cells(iRow, 1).Text = sVarLabel(iV)
                            If Not Vbl(iVarPtr).sDesc = "" Then .Cells(iRow, 1).Text &= " is " & Vbl(iVarPtr).sDesc
                            ' Input cells use TypeNumEdit with four decimals beyond the variable's
                            ' iRgtDP, and start out with the text last kept in sProjInput for that
                            ' variable.
                            .Cells(iRow, 3).CellType = TypeNumEdit(Vbl(iVarPtr).iRgtDP + 4)
                            .Cells(iRow, 3).Text = sProjInput(iVarPtr)
                            .Cells(iRow, 3).BackColor = EZQ_Color.Input_Back_HiLite
                            .Cells(iRow, 3).Locked = False
                        End If

                        If Vbl(iVarPtr).bDispLnCoeff Then
                            .Cells(iRow, 2).Text = "e^" & Trim$(Vbl(iVarPtr).dCoeff.ToString)
                        Else
                            'make sure at least one decimal place is displayed
                            ColWidth = iDigits_RightOfDec_Display(Vbl(iVarPtr).dCoeff.ToString, The_Projection_Calculations, 15, 12)

                            ' A coefficient shown as scientific text still gets its contribution
                            ' formula below; only the bDispLnCoeff case goes without one.
                            If String.IsNullOrEmpty(The_Projection_Calculations) Then
                                Dim nTDisp0 As New NumberCellType
                                nTDisp0.DecimalPlaces = ColWidth
                                nTDisp0.Separator = ","
                                nTDisp0.ShowSeparator = True
                                .Cells(iRow, 2).CellType = nTDisp0
                                .Cells(iRow, 2).Value = Vbl(iVarPtr).dCoeff
                            Else
                                .Cells(iRow, 2).Text = The_Projection_Calculations
                            End If
                            'Don't need to display more digits in the data when taking log or inverse of data
                            Dim iDecPlaces As Integer = x5.DecimalPlaces + 1
                            ' Contribution cells show one more decimal than x5. For curves 1 and 2
                            ' they show at least as many as the coefficient, because ColWidth
                            ' still holds that coefficient's decimal count.
                            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                                iDecPlaces = Math.Max(iDecPlaces, ColWidth)
                            End If
                            Dim nT1 As New NumberCellType
                            nT1.MaximumValue = 99999999999999.0
                            nT1.MinimumValue = -nT1.MaximumValue
                            nT1.ShowSeparator = True
                            nT1.Separator = ","
                            nT1.DecimalPlaces = iDecPlaces  'additional decimal place to display residual
                            .Cells(iRow, 4).CellType = nT1
                            If iVarPtr = 0 Then
                                ' The intercept's contribution is computed from its coefficient
                                ' alone, with RC[-2] being column 2. Variables also pass RC[-1],
                                ' their input in column 3.
                                .Cells(iRow, 4).Formula = "Projections(""Contrib"",RC[-2])"
                            Else
                                .Cells(iRow, 4).Formula = "Projections(""Contrib"",RC[-2],RC[-1])"
                            End If

                        End If


                        .Cells(iRow, 0).Font = EZQ_Font.OutputFontSmall
                        .Cells(iRow, 1).Font = EZQ_Font.OutputFontSmall
                        .Cells(iRow, 2).Font = EZQ_Font.OutputFontSmall

                    End If

                Next iV

                iRow += 1

                ' Message Statement 
                .Cells(iRow + 1, 1).Text = "Projection:"
                .Cells(iRow + 1, 1).Font = EZQ_Font.RowAndColTitleFontBold
                .Cells(iRow + 1, 1).CellType = TextCellType1 ': Assure the cell is a label
                ' irowSplit marks the Y row, and the row heights at the end are set relative to
                ' it.
                irowSplit = iRow + 2

                .Cells(iRow + 2, 1).Text = "Y"
                If Vbl(iPtr(iVarNum)).sDesc <> "" Then
                    .Cells(iRow + 2, 1).Text &= " is " & Vbl(iPtr(iVarNum)).sDesc
                    .Cells(iRow + 2, 1).Font = EZQ_Font.OutputFontSmall
                End If
                .Cells(iRow + 2, 4).CellType = x5
                ' The Y projection combines every input cell through sAddressProp. The formula
                ' cell is in column 4, which matches the c[-1] offsets.
                .Cells(iRow + 2, 4).Formula = "Projections(""Multi""," + sAddressProp + ")"
                iRow += 2
                ' iV is reused here to remember the first row after the Y row, where the optional
                ' label rows begin.
                iV = iRow + 1

                If bPredictionInterval Then

                    .Cells(iRow + 1, 1).Text = "Prediction Interval"
                    .Cells(iRow + 1, 1).Font = EZQ_Font.OutputFontBold

                    .Cells(iRow + 2, 1).Text = "  Enter Confidence (0 to 99%)"
                    ' The confidence input reuses sProjInput(iPtr(0)), the intercept slot, and
                    ' through x1 it accepts 0 to 99 with one decimal.
                    .Cells(iRow + 2, 3).CellType = x1
                    .Cells(iRow + 2, 3).Text = sProjInput(iPtr(0))
                    .Cells(iRow + 2, 3).BackColor = EZQ_Color.Input_Back_HiLite
                    .Cells(iRow + 2, 3).Locked = False

                    .Cells(iRow + 3, 1).Text = "    T value (at " + RegStats.DFRes.ToString + " deg fdm)"
                    .Cells(iRow + 3, 3).CellType = x11

                    ' The T value formula takes RegStats.DFRes and the confidence in the cell
                    ' directly above it, R[-1]C.
                    .SetFormula(iRow + 3, 3, "Limits(""TValue""," + RegStats.DFRes.ToString + ",R[-1]C)")

                    ' The standard error of projection is produced only for curve 0. For other
                    ' curves its cells are blank, but the limit formulas still refer to that row.
                    If giCrvNdx = 0 Then
                        .Cells(iRow + 4, 1).Text = "    Std error of projection"
                        .Cells(iRow + 4, 3).CellType = x5
                        .Cells(iRow + 4, 3).Formula = "Limits(""StdErrProj""," + sAddressList + ")"
                    Else
                        .Cells(iRow + 4, 1).Text = String.Empty
                        .Cells(iRow + 4, 3).Text = String.Empty
                    End If


                    .Cells(iRow + 5, 1).Text = "Upper Limit"
                    .Cells(iRow + 5, 1).Font = EZQ_Font.OutputFontBold
                    .Cells(iRow + 5, 4).Font = EZQ_Font.OutputFont
                    .Cells(iRow + 5, 4).CellType = x5
                    ' Seen from the upper limit row, r[-5]c is the Y projection in column 4, and
                    ' r[-2]c[-1] and r[-1]c[-1] are the T value and standard error in column 3.
                    ' The lower limit sits one row lower, so its offsets are one larger.
                    .Cells(iRow + 5, 4).Formula = "Limits(""Up"",r[-5]c,r[-2]c[-1],r[-1]c[-1]," + sAddressProp + ")"

                    .Cells(iRow + 6, 1).Text = "Lower Limit"
                    .Cells(iRow + 6, 1).Font = EZQ_Font.OutputFontBold
                    .Cells(iRow + 6, 4).Font = EZQ_Font.OutputFont
                    .Cells(iRow + 6, 4).CellType = x5
                    .Cells(iRow + 6, 4).Formula = "Limits(""Low"",r[-6]c,r[-3]c[-1],r[-2]c[-1]," + sAddressProp + ")"
                    iRow += 6
                End If
                ' The proposal row leaves a blank row above it. It uses TypeNumEdit with the
                ' decimals of Vbl(1), the dependent column, plus four, and takes its text from
                ' sProjInput(iPtr(iVarNum)).
                If bKtrProj Then
                    .Cells(iRow + 2, 1).Text = "Enter proposal value"
                    .Cells(iRow + 2, 4).CellType = TypeNumEdit(Vbl(1).iRgtDP + 4)
                    .Cells(iRow + 2, 4).Text = sProjInput(iPtr(iVarNum))
                    .Cells(iRow + 2, 4).BackColor = EZQ_Color.Input_Back_HiLite
                    .Cells(iRow + 2, 4).Font = EZQ_Font.InputFont
                    .Cells(iRow + 2, 4).Locked = False
                    iRow += 2
                End If

                ' Column 1 of the added rows gets a plain text type only when at least one such
                ' row was added.
                If iRow >= iV Then
                    .Cells(iV, 1, iRow, 1).CellType = TextCellType1
                End If

                With .Cells(FNumRow, FNumCol, .RowCount - 1, .ColumnCount - 1)
                    .HorizontalAlignment = CellHorizontalAlignment.Right
                    .VerticalAlignment = CellVerticalAlignment.Center
                End With
                .Cells(FNumRow, FNumCol + 1, .RowCount - 1, .ColumnCount - 1).Font = EZQ_Font.OutputFont

                .RowCount = iRow + 1  'remove the prediciton lines if not used
                SizeRowsAndCols(FPsheet, False, 1, 1.1F)

                ' Minimum widths are applied after the automatic sizing: columns 1 and 2 are at
                ' least 105, column 3 is at least 130 and at least as wide as column 2, and column
                ' 4 is at least as wide as column 3.
                .Columns(1).Width = Math.Max(105, .Columns(1).Width)
                .Columns(2).Width = Math.Max(105, .Columns(2).Width)
                .Columns(3).Width = Math.Max(130, Math.Max(.Columns(2).Width, .Columns(3).Width))
                .Columns(4).Width = Math.Max(.Columns(3).Width, .Columns(4).Width)


                .ColumnHeader.Rows(0).Height = .ColumnHeader.Rows(0).GetPreferredHeight()

                ' irowSplit-2 is the blank row between the last term and the Projection label.
                .Rows(irowSplit - 2).Height = 10

                ' Term rows 1 to irowSplit-3, the Y row and the confidence input row are raised to
                ' at least 1.2 times the height of the first row.
                HeightCoeff = .Rows(0).Height * 1.2
                For iRow = 1 To irowSplit - 3
                    'heights are small if it does not have input
                    .Rows(iRow).Height = Math.Max(HeightCoeff, .Rows(iRow).Height)
                Next iRow

                .Rows(irowSplit).Height = Math.Max(HeightCoeff, .Rows(irowSplit).Height)
                If bPredictionInterval Then
                    .Rows(irowSplit + 2).Height = Math.Max(HeightCoeff, .Rows(irowSplit + 2).Height)
                End If
                ' With a proposal row, the second-last row is its blank spacer and the last row is
                ' the input.
                If bKtrProj Then
                    .Rows(.RowCount - 2).Height = 10
                    .Rows(.RowCount - 1).Height = Math.Max(HeightCoeff, .Rows(.RowCount - 1).Height)
                End If

            End With
            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bSetRegressProjText")

        End Try

    End Function

    ''' <summary>
    ''' Copies the user's entries from the projection sheet back into sProjInput, using the row
    ''' positions that bSetRegressProjText produced. The optional blocks are found from label text
    ''' in column 1, not from the flags. "enter proposal value" is looked for on the last row.
    ''' "lower limit" is looked for on the last row, or three rows up when a proposal row follows.
    ''' </summary>
    Friend Function bGetRegressProjText(ByRef FPsheet As SheetView) As Boolean
        'is used to reassign and form it with it does not have calculations.
        Dim bHasProbValue, bHasLowAndUp As Boolean
        Dim iV As Integer
        Dim iRow As Integer
        Dim iCol As Integer = -1
        Dim iPtr_Temp As Integer

        Try
            With FPsheet
                iCol = 3
                bHasProbValue = .Cells(.RowCount - 1, 1).Text.ToLower = "enter proposal value"
                If bHasProbValue Then
                    bHasLowAndUp = .Cells(.RowCount - 3, 1).Text.ToLower = "lower limit"
                Else
                    bHasLowAndUp = .Cells(.RowCount - 1, 1).Text.ToLower = "lower limit"
                End If
                ' After the term loop, iRow is the last term row. Each included variable's column
                ' 3 text goes to its Vbl-position slot, while the intercept row is only counted.
                iRow = -1
                For iV = 0 To iVarNum - 1
                    iPtr_Temp = iPtr(iV)
                    If Vbl(iPtr_Temp).bInc Then
                        iRow += 1
                        If iPtr_Temp > 0 Then
                            sProjInput(iPtr_Temp) = .Cells(iRow, iCol).Text
                        End If
                    End If
                Next iV



                If bHasLowAndUp Then
                    ' The confidence input is five rows below the last term row, after the blank
                    ' row, the Projection label, the Y row and the interval heading. An empty
                    ' entry leaves the previous value in place.
                    iRow += 5
                    If .Cells(iRow, iCol).Text <> "" Then
                        sProjInput(iPtr(0)) = .Cells(iRow, iCol).Text
                    End If
                End If

                If bHasProbValue Then
                    ' The proposal is five rows below the last term row without an interval block,
                    ' or eleven rows below with one. For example, a last term row of 2 gives row 7
                    ' or row 13.
                    iRow += 5
                    If bHasLowAndUp Then
                        iRow += 1
                    End If
                    iCol = 4
                    sProjInput(iPtr(iVarNum)) = .Cells(iRow, iCol).Text
                End If
            End With
            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bGetRegressProjText")
        End Try
    End Function

    ''' <summary>
    ''' Saves the projection shown on the sheet into dGrafProjSav unless an identical one is already
    ''' stored. A stored column matches when every included input in column 3 equals its saved value
    ''' and, with bKtrProj, the proposal on the last row equals the saved proposal. Otherwise a new
    ''' column is appended, and it is removed again if any input or the projected Y is empty.
    ''' </summary>
    Friend Sub SaveProjForGraph(ByRef FPsheet As SheetView)
        'called after Compute_Projection() is executed in the EZQ_Fpsheet_LostFocus routine
        Dim iV, iV0, iVarCol, iRow, iCol As Integer
        Dim bNewProj As Boolean = False

        Try
            ' get information from the sheet to put into the array that is used for the paster characteristics
            With FPsheet
                iCol = 3
                ' An upper bound of 0 in the second dimension means only the unused column 0
                ' exists, so there is nothing to compare against.
                If dGrafProjSav.GetUpperBound(1) = 0 Then
                    bNewProj = False 'will be true and get a column
                Else
                    ' Inside this loop bNewProj means "matches column iV0". It starts True, and
                    ' the first unequal input ends the comparison for that column.
                    For iV0 = 1 To dGrafProjSav.GetUpperBound(1)
                        bNewProj = True
                        iRow = -1
                        iCol = 3
                        ' Rows are counted exactly as bSetRegressProjText laid them out, so the
                        ' intercept row is stepped over when it is included.
                        If Vbl(iPtr(0)).bInc Then
                            iRow += 1
                        End If
                        For iV = 1 To RegStats.iVarNum - 1
                            iVarCol = iPtr(iV)
                            If Vbl(iVarCol).bInc Then
                                iRow += 1
                                ' CDbl of each input's Value is compared exactly with the saved
                                ' Double.
                                bNewProj = (CDbl(.Cells(iRow, iCol).Value) = dGrafProjSav(iVarCol, iV0))
                            End If
                            If Not bNewProj Then Exit For
                        Next iV
                        If bNewProj And bKtrProj Then
                            iCol = 4 'contribution is not done
                            iRow = .RowCount - 1
                            If CDbl(.Cells(iRow, iCol).Value) <> 0 Then
                                ' A nonzero proposal on the sheet is first written into a matching
                                ' column whose proposal is still 0. An earlier projection without
                                ' a proposal thus takes this one instead of creating a duplicate.
                                If dGrafProjSav(0, iV0) = 0 Then
                                    dGrafProjSav(0, iV0) = CDbl(.Cells(iRow, iCol).Value)
                                End If
                                bNewProj = (CDbl(.Cells(iRow, iCol).Value) = dGrafProjSav(0, iV0))
                            End If
                        End If
                        ' Leaving the loop with bNewProj True means a match was found. The append
                        ' below runs only when no column matched.
                        If bNewProj Then Exit For
                    Next iV0
                End If


                If Not bNewProj Then 'if we found a match, then skip to the end


                    'start by putting a vector in dGrafProjSav
                    bNewProj = True
                    ' ReDim Preserve can only grow the last dimension, so saved projections are
                    ' stored as columns, and one column is added at index iV0.
                    iV0 = dGrafProjSav.GetUpperBound(1) + 1
                    ReDim Preserve dGrafProjSav(dGrafProjSav.GetUpperBound(0), iV0)
                    ' The proposal, or 0 without bKtrProj, goes into row iPtr(0), the intercept
                    ' slot.
                    If bKtrProj Then
                        iCol = 4
                        iRow = .RowCount - 1
                        dGrafProjSav(iPtr(0), iV0) = CDbl(.Cells(iRow, iCol).Value) 'this goes into intercept postion
                    Else
                        dGrafProjSav(iPtr(0), iV0) = 0
                    End If
                    iRow = -1
                    iCol = 3
                    If Vbl(iPtr(0)).bInc Then
                        iRow += 1
                    End If
                    For iV = 1 To RegStats.iVarNum - 1
                        iVarCol = iPtr(iV)
                        If Vbl(iVarCol).bInc Then
                            iRow += 1
                            dGrafProjSav(iVarCol, iV0) = CDbl(.Cells(iRow, iCol).Value)
                            If String.IsNullOrEmpty(.Cells(iRow, iCol).Text) Then bNewProj = False
                        End If
                    Next iV

                    ' Three rows past the last term row is the Y row, and its column 4 holds the
                    ' projected value.
                    iRow += 3
                    iCol = 4
                    ' If the projection or any input is empty, the new column is dropped by
                    ' shrinking the array back by one column.
                    If String.IsNullOrEmpty((.Cells(iRow, iCol).Value).ToString) Then bNewProj = False
                    If bNewProj Then
                        'set up array for graphing
                        dGrafProjSav(iPtr(iVarNum), iV0) = CDbl(.Cells(iRow, iCol).Value)
                    Else
                        iV0 -= 1
                        ReDim Preserve dGrafProjSav(dGrafProjSav.GetUpperBound(0), iV0)
                    End If

                End If
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "SaveProjForGraph")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the saved-points grid. Row 0 holds the headings: Y, the included X labels and, with
    ''' bKtrProj, Proposal Value. Each later row shows one column of dGrafProjSav in saved order,
    ''' and a hidden last column holds that column's index. X headings are numbered X1, X2 and so on
    ''' only when RegStats.iInc is above 2; otherwise each one is just X.
    ''' </summary>
    Private Function bSetShowPointsText(ByRef frm As ProjSaves_form) As Boolean
        Dim iRFN, iCol, iV, iVCt, Ndx As Integer
        Try

            Dim TextCellType1 As New TextCellType
            With TextCellType1
                .Multiline = False
                .WordWrap = True
            End With

            Dim x1 As New NumberCellType
            With x1
                .MaximumValue = 99999999999999.0
                .MinimumValue = -x1.MaximumValue
                .ShowSeparator = True
                .Separator = ","
            End With

            With frm.spdProjSaves
                .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                .VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End With
            ' Column headers are turned off, so row 0 serves as the heading row and the data
            ' starts at row 1.
            With frm.spdProjSaves.Sheets(0)
                .GrayAreaBackColor = EZQ_Color.Info_Back
                .ColumnHeaderRowCount = 0 'saved projections are only data lines
                .ColumnCount = 1
                .RowCount = 1
                'current centered heading
                With .Cells(0, .ColumnCount - 1)
                    .Text = "Y"
                End With
                iCol = 0

                'set up the columns
                For iV = 1 To iVarNum - 1
                    Ndx = iPtr(iV)
                    If Vbl(Ndx).bInc Then
                        .ColumnCount += 1
                        iCol += 1
                        If RegStats.iInc > 2 Then
                            .Cells(0, .ColumnCount - 1).Text = "X" + iCol.ToString
                        Else
                            .Cells(0, .ColumnCount - 1).Text = "X"

                        End If
                    End If
                Next iV

                If bKtrProj Then
                    .ColumnCount += 1
                    .Cells(0, .ColumnCount - 1).Text = "Proposal Value"
                End If


                ' Widths are set to zero before SizeRowsAndCols runs at the end. The hidden index
                ' column is added after this loop.
                For iCol = 0 To .ColumnCount - 1
                    .Columns(iCol).Width = 0
                Next iCol
                .ColumnCount += 1
                .Columns(.ColumnCount - 1).Visible = False

                With .Cells(0, 0, 0, .ColumnCount - 1)
                    .BackColor = EZQ_Color.Hdr_Back
                    .HorizontalAlignment = CellHorizontalAlignment.Center
                    .VerticalAlignment = CellVerticalAlignment.Bottom
                    .CellType = TextCellType1
                    .Font = EZQ_Font.HdrFontSmallBold
                End With

                .Rows(0).Height = .Rows(0).GetPreferredHeight
                'move the actual data points to the sheet
                iVCt = UBound(dGrafProjSav, 2)

                ' Rows are added for saved columns 1 to the upper bound, so column 0 of
                ' dGrafProjSav is never shown.
                For iV = 1 To iVCt
                    .RowCount += 1
                    iRFN = 0
                    .Cells(.RowCount - 1, iRFN).CellType = x1
                    ' The projected Y comes from row iPtr(iVarNum) of dGrafProjSav.
                    .Cells(.RowCount - 1, iRFN).Value = dGrafProjSav(iPtr(iVarNum), iV)

                    For iCol = 1 To iVarNum - 1
                        Ndx = iPtr(iCol)
                        If Vbl(Ndx).bInc Then
                            iRFN += 1
                            .Cells(.RowCount - 1, iRFN).CellType = x1
                            .Cells(.RowCount - 1, iRFN).Value = dGrafProjSav(Ndx, iV)
                        End If
                    Next iCol

                    If bKtrProj Then
                        iRFN += 1
                        .Cells(.RowCount - 1, iRFN).CellType = x1
                        .Cells(.RowCount - 1, iRFN).Value = dGrafProjSav(Ndx, iV)
                        ' The saved proposal is tested as a Boolean, so any nonzero value is shown
                        ' and 0 leaves the cell blank.
                        If dGrafProjSav(iPtr(0), iV) Then
                            .Cells(.RowCount - 1, iRFN).Value = dGrafProjSav(iPtr(0), iV)
                        Else
                            .Cells(.RowCount - 1, iRFN).Text = String.Empty
                        End If

                    End If
                    ' The last cell, in the hidden column, gets iV so each visible row can be
                    ' matched to its dGrafProjSav column.
                    iRFN += 1
                    .Cells(.RowCount - 1, iRFN).CellType = x1
                    .Cells(.RowCount - 1, iRFN).Value = iV 'serial number of point projection

                Next iV

                With .Cells(1, 0, .RowCount - 1, .ColumnCount - 1)
                    .Locked = True
                    .BackColor = EZQ_Color.Info_Back
                    .Font = EZQ_Font.OutputFontSmall
                End With

                .OperationMode = OperationMode.ExtendedSelect
                .SetActiveCell(1, 0)


            End With
            SizeRowsAndCols(frm.spdProjSaves.Sheets(0), False, 1.1F, 1.1F)
            ScaleForm_Special(frm, frm.spdProjSaves, frm.spdProjSaves.Sheets(0))
            frm.btnDel.Enabled = False
            Return True

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "bSetShowPointsText")
        End Try
    End Function

    ''' <summary>
    ''' Creates a new ProjSaves_form each time and fills it through bSetShowPointsText. It then
    ''' calls DisablePredecessorForm on the calling form and shows the new form modally. If filling
    ''' fails, the form is closed without being shown.
    ''' </summary>
    Friend Sub ViewClearSavedPoints(ByVal CallingForm As Regress_form)
        Try
            EZQforms.ProjSaves = New ProjSaves_form
            If bSetShowPointsText(EZQforms.ProjSaves) Then
                DisablePredecessorForm(CallingForm)
                EZQforms.ProjSaves.ShowDialog()
            Else
                EZQforms.ProjSaves.Close()
            End If


        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "ViewClearSaves")
        End Try
    End Sub
    ''' <summary>
    ''' Sizes the saved-points form to fit its sheet within the main form. The form changes by the
    ''' difference between Panel2 and the sheet; for example, a 600-wide form whose Panel2 is 500
    ''' wide, holding a 300-wide sheet, becomes 400 wide. Width is capped at the main form's width
    ''' less 20 and a scroll bar, and height at the main form's height less 100 and a scroll bar.
    ''' </summary>
    Private Sub ScaleForm_Special(ByRef frm As ProjSaves_form, ByRef FP_Spread As FpSpread, ByRef FP_Sheet As SheetView)
        Try
            'Variables used to save the screen size

            ' Set the dimensions of the form, based on screen and sheet size.
            Dim iScreenW As Integer = EZQforms.Main.Width - 20 - SystemInformation.VerticalScrollBarWidth 'form width - border width 
            Dim iScreenH As Integer = EZQforms.Main.Height - 100 - SystemInformation.HorizontalScrollBarHeight 'form height height - border height &title bar
            Dim iSheetW, iSheetH As Integer
            'Set minimum form width to width of command buttons panel
            iSheetW = GetSheetWidth(FP_Spread, FP_Sheet) + 10
            ' The width never drops below Panel1's width.
            If iSheetW < frm.Panel1.Width Then iSheetW = frm.Panel1.Width
            iSheetH = GetSheetHeight(FP_Spread, FP_Sheet) + 10
            'Position the form as wide as or wider than the command button panel
            Dim iFrmW As Integer = frm.Width
            Dim iFrmH As Integer = frm.Height
            Dim iSprSheetW As Integer
            iSprSheetW = frm.Panel2.Width
            Dim iSprSheetH As Integer
            iFrmW = iFrmW - (iSprSheetW - iSheetW)
            If iFrmW > iScreenW Then
                frm.Width = iScreenW
            Else
                frm.Width = iFrmW
            End If
            iSprSheetH = frm.Panel2.Height
            iFrmH = iFrmH - (iSprSheetH - iSheetH)
            If iFrmH > iScreenH Then
                frm.Height = iScreenH
            Else
                frm.Height = iFrmH
            End If

            With FP_Spread

                ' When both scroll bars report a size, the form grows by one scroll bar minus the
                ' spare panel space, in the first direction where the sheet already fits; height
                ' is checked before width.
                If Not ((.VerticalScrollBar.Size.IsEmpty) Or (.HorizontalScrollBar.Size.IsEmpty)) Then
                    iSprSheetW = frm.Panel2.Width
                    iSprSheetH = frm.Panel2.Height
                    If iSheetH <= iSprSheetH Then
                        'Horizontal scroll is visible, change form height to accommodate it visualize and adjust
                        frm.Height += FP_Spread.HorizontalScrollBar.Size.Height - (iSprSheetH - iSheetH)
                    ElseIf iSheetW <= iSprSheetW Then
                        'vertical scroll is visible, change the form width to accommodate
                        frm.Width += FP_Spread.VerticalScrollBar.Size.Width - (iSprSheetW - iSheetW)
                    End If
                End If
            End With

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "ScaleForm_Special")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the graph equation from the included terms in iPtr order. It adds "a * " or "a + "
    ''' for the intercept and one sTermLabel per variable, then drops the last three-character
    ''' joiner. Example: the linear curve with the intercept, X1 and X2 included gives "Y = a + b(X)
    ''' + b2(X2)". With no term included, the result is "Y".
    ''' </summary>
    Friend Function sEquation() As String
        'builds equation for graph
        Dim Rt As String = "Y = "
        Try

            Dim sTempRt As String = String.Empty
            Dim iCoeff, iV, iVarPtr As Integer

            iCoeff = 0
            For iV = 0 To iVarNum - 1
                iVarPtr = iPtr(iV)
                If Vbl(iVarPtr).bInc Then
                    If iVarPtr = 0 Then
                        If giCrvNdx = 1 Or giCrvNdx = 2 Then
                            Rt &= "a * "
                        Else
                            Rt &= "a + "
                        End If
                    Else
                        iCoeff += 1
                        Rt &= sTermLabel(iCoeff, iV)
                    End If
                End If

            Next iV
        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "sEquation")
        End Try

        Return Rt.Substring(0, Math.Min(Len(Rt) - 3, Rt.Length))
    End Function

    ''' <summary>
    ''' Returns one term with its trailing joiner. Curve 0 gives coefficient times variable followed
    ''' by " + ". Curve 1 gives the coefficient raised to the variable, and curve 2 the variable
    ''' raised to the coefficient, both followed by " * ". Parentheses are added unless only one
    ''' term, or exactly the intercept and one variable, are included. Example: curve 2, coefficient
    ''' 1 and variable 1 with three terms give "X^(b) * ", and any other curve index gives an empty
    ''' string.
    ''' </summary>
    Private Function sTermLabel(ByRef CoeffIndex As Integer, ByRef VariableIndex As Integer) As String
        Dim sLn, sLf As String
        sTermLabel = String.Empty
        Try
            If (RegStats.iInc = 1 Or (RegStats.iInc = 2 And Vbl(iPtr(0)).bInc)) Then
                sLf = String.Empty
                sLn = String.Empty
            Else
                sLf = "("
                sLn = ")"
            End If
            If giCrvNdx = 0 Then
                sTermLabel = sCoeffLabel(CoeffIndex) + sLf + sVarLabel(VariableIndex) + sLn + " + "
            ElseIf giCrvNdx = 1 Then
                sTermLabel = sCoeffLabel(CoeffIndex) + "^" + sLf + sVarLabel(VariableIndex) + sLn + " * "
            ElseIf giCrvNdx = 2 Then
                sTermLabel = sVarLabel(VariableIndex) + "^" + sLf + sCoeffLabel(CoeffIndex) + sLn + " * "
            End If

            Return sTermLabel

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "sTermLabel")
        End Try
    End Function

    ''' <summary>
    ''' Labels position 0 as "Intercept", position 1 as "X", and higher positions as "X" with their
    ''' number, so 3 gives "X3".
    ''' </summary>
    Private Function sVarLabel(ByRef VariableIndex As Integer) As String
        Dim sRt As String = "X"
        Try
            If VariableIndex = 0 Then
                sRt = "Intercept"
                Return sRt
            End If

            sRt = "X"
            If VariableIndex > 1 Then
                sRt &= VariableIndex.ToString.Trim
            End If
            Return sRt

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "sVarLabel")
        End Try
        Return sRt
    End Function

    ''' <summary>
    ''' Labels coefficient 0 as "a", coefficient 1 as "b", and higher ones as "b" with their number,
    ''' so 2 gives "b2".
    ''' </summary>
    Private Function sCoeffLabel(ByRef CoeffIndex As Integer) As String
        Dim sRt As String = " "
        Try
            If CoeffIndex = 0 Then
                sRt = "a"
            Else
                sRt = "b"
                If CoeffIndex > 1 Then
                    sRt &= CoeffIndex.ToString.Trim
                End If
            End If
            Return sRt

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "sCoeffLabel")
        End Try
        Return sRt
    End Function

    ''' <summary>
    ''' Rebuilds iPtr for iVarNum variables and copies each check box state into bInc of the Vbl
    ''' entry it points to, clearing the coefficient and the e^ display flag along the way. Example
    ''' with iVarNum 3: iPtr becomes 0, 2, 3, 1, so boxes 0, 1 and 2 set Vbl(0), Vbl(2) and Vbl(3).
    ''' Vbl(1), the dependent column, is reached only through iPtr(iVarNum), and its bInc is not set
    ''' here.
    ''' </summary>
    Friend Sub SetPointers()

        Try

            ReDim iPtr(iVarNum)

            Dim iVar As Integer
            For iVar = 1 To iVarNum - 1
                iPtr(iVar) = iVar + 1               'iptr(1 to *) = array pointers of independent variables
            Next iVar
            iPtr(iVarNum) = 1                       'dependent variable is in the first column

            'ASSUMES X(x).DESC for intercept IS ""
            'X(X).DESC for independent variables (all but 0 and end)
            'However, the program uses iVarNum as the index for the dependent variable
            'and no iVarNum used to be incremented by one to add intercept
            iPtr(0) = 0

            For iVar = 0 To iVarNum - 1
                Dim iVarPtr As Integer = iPtr(iVar)
                Vbl(iVarPtr).bInc = chkVar(iVar).CheckState = CheckState.Checked

                ' RegStats.iInc is only incremented here, so after the call it equals its earlier
                ' value plus the number of checked boxes.
                If Vbl(iVarPtr).bInc Then RegStats.iInc += 1

                Vbl(iVarPtr).dCoeff = 0
                Vbl(iVarPtr).bDispLnCoeff = False
            Next iVar

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "SetPointers")
        End Try

    End Sub
    '=======================================================================================================================================+
    'FUNCTION iDigits_RightOfDec_Display
    'Utilizes iDigits_RightOfDec_Display return value to display number with at least XX out of total YY digits

    Private Function iDigits_RightOfDec_Display(vT As String, ByRef sVal As String, Optional DigMax As Integer = 15, Optional SigDig As Integer = 15) As Integer
        'watch out for using Single numbers in dim statements.  They are automatically assigned .000000 which can be insidious
        Dim dT As Double
        ' Chooses how to show a number. It either returns a decimal-place count for a number cell
        ' and leaves sVal empty, or returns 0 and puts scientific text in sVal. a is the larger of
        ' the two limits and b the smaller. iLng0 is the number of digits before the decimal
        ' point: 0 for values from 0.1 up to 1, and negative below 0.1. Text that is not numeric,
        ' or is zero, comes back trimmed in sVal with a count of 0.
        Dim iDRow, SgnNum, iLng0 As Integer
        iDRow = 0
        Try

            'Let a be largest of preferred min decimals to show and the ...
            'and b largest to display if space allows ...tricky

            Dim a, b As Integer
            If DigMax < SigDig Then
                a = SigDig : b = DigMax
            Else
                a = DigMax : b = SigDig
            End If
            sVal = String.Empty

            If Double.TryParse(vT, dT) Then
                If dT = 0 Then
                    sVal = vT.Trim
                    Return iDRow
                End If
            Else
                sVal = vT.Trim
                Return iDRow
            End If
            ' get Integer length of number and store sign in SgnNum
            SgnNum = Math.Sign(dT)
            dT = Math.Abs(dT)
            ' Example with limits 15 and 12: 12345.6 has iLng0 5, so the count is 12 - 5 = 7.
            ' 0.000123456 has iLng0 -3, and 12 + 3 = 15 is within 15, so the count is 15.
            iLng0 = CInt(Math.Floor(Math.Log(dT) / Math.Log(10.0)) + 1.0)
            ' dT is rounded to b significant digits and stored as a whole number; only the
            ' scientific branches use it.
            dT = Math.Floor(dT * 10.0 ^ (b - iLng0) + 0.5)
            If iLng0 < 0 Then
                ' for < 1
                If (b - iLng0) <= a Then
                    'less than preferred, but not more than max
                    iDRow = b - iLng0
                Else
                    'more than max, use Exp form of display
                    sVal = CStr(dT).Trim
                    ' The scientific form puts a point after the first rounded digit and adds a
                    ' two-digit exponent of |iLng0 - 1|. Example with limits 15 and 12: 1.23E-5
                    ' has iLng0 -4, and 12 + 4 = 16 is more than 15, so it becomes
                    ' "1.23000000000E-05".
                    sVal = sVal.Substring(0, Math.Min(1, sVal.Length)) & "." & sVal.Substring(1) & "E-" &
                        ("0" & CStr(Math.Abs(iLng0 - 1)).Trim).Substring(Math.Max((("0" & CStr(Math.Abs(iLng0 - 1)).Trim).Length) - 2, 0))
                    If SgnNum < 0 Then
                        sVal = "-" + sVal
                    End If
                End If
            Else
                ' With one or more integer digits, the count is b minus the digit count while that
                ' stays non-negative, then a minus the digit count up to a digits. For example,
                ' with 15 and 12, a 14-digit integer part gets 1 decimal place.
                If iLng0 <= b Then
                    'less than or equal preferred minimum
                    iDRow = b - iLng0
                ElseIf iLng0 <= a Then
                    'more than preferred minimum but not more than max
                    iDRow = a - iLng0
                Else
                    'more than max
                    sVal = CStr(dT).Trim
                    ' Beyond a integer digits the value turns scientific. For example,
                    ' 123456789012345678 with 15 and 12 becomes "1.23456789012E+17".
                    sVal = sVal.Substring(0, Math.Min(1, sVal.Length)) & "." & sVal.Substring(1) &
                        "E+" & ("0" & CStr(iLng0 - 1).Trim).Substring(Math.Max((("0" & CStr(iLng0 - 1).Trim).Length) - 2, 0))
                    If SgnNum < 0 Then
                        sVal = "-" + sVal
                    End If

                End If
            End If

            Return iDRow

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "iDigits_RightOfDec_Display")
        End Try
        Return iDRow
    End Function

    ''' <summary>
    ''' Resets dGrafProjSav to rows 0 to RegStats.iVarNum+1 with only the unused column 0.
    ''' SaveProjForGraph reads this shape as holding no saved projections.
    ''' </summary>
    Friend Sub ClearProj()
        ' this restores dGrafProSav to 0
        ReDim dGrafProjSav(1 + RegStats.iVarNum, 0)
    End Sub

    ''' <summary>
    ''' Computes a predicted Y from the coefficients in Vbl and the packed values in dDat, which
    ''' start at index 1 and follow the included variables in iPtr order. Curve 0 sums a + b·x.
    ''' Curves 1 and 2 multiply a·b^x or a·x^b, with a taken as 1 when the intercept is excluded.
    ''' When any entry has bDispLnCoeff set under curves 1 or 2, the terms are summed in log form
    ''' and Exp is applied at the end. Example: a 2, b 3 and x 4 give 14 on curve 0, 2·3^4 = 162 on
    ''' curve 1, and 2·4^3 = 128 on curve 2.
    ''' </summary>
    Private Function YPred(dDat() As Double) As Double
        'Y value is calculated based on the regression coefficients and independent varibale values.


        ' For the moment, I assure the array has the number of independent variable values
        ' that properly match the coefficient.

        Dim iParm, iV, iData As Integer
        Dim bIsLn As Boolean = False
        YPred = 0
        Try
            ' The log flag is looked for in every Vbl entry from 0 to iVarNum, whether it is
            ' included or not.
            If giCrvNdx = 1 Or giCrvNdx = 2 Then
                For iV = 0 To iVarNum
                    If Vbl(iV).bDispLnCoeff Then
                        bIsLn = True
                        Exit For
                    End If
                Next iV
            End If

            If Vbl(iPtr(0)).bInc Then
                YPred = Vbl(iPtr(0)).dCoeff
            ElseIf giCrvNdx = 1 Or giCrvNdx = 2 Then
                'inverse and log calculations assume, intercept is one if not included in the calculation.
                YPred = 1
            Else
                YPred = 0
            End If

            ' iData advances only on included variables, which matches how callers pack dDat.
            iData = 0
            For iV = 1 To iVarNum - 1
                iParm = iPtr(iV)
                If Vbl(iParm).bInc Then
                    iData += 1
                    Select Case giCrvNdx
                        Case 1  'Log calculation
                            If bIsLn Then
                                If Vbl(iParm).bDispLnCoeff Then
                                    'bIsln implies that log of Y and X's are taken.  so use the coefficients
                                    YPred += Vbl(iParm).dCoeff * dDat(iData)
                                Else
                                    'bIsLn implies that log of Y and X's are taken, so use log of coefficient 
                                    'when used as a coefficient in an untransformed equation
                                    YPred += Math.Log(Vbl(iParm).dCoeff) * dDat(iData)
                                End If
                            Else
                                YPred *= Vbl(iParm).dCoeff ^ dDat(iData)
                            End If
                        Case 2  'Inverse calculation
                            If bIsLn Then
                                ' In log form the inverse case adds ln(x)·b, and the final Exp
                                ' turns the sum back into a product of powers.
                                YPred += Math.Log(dDat(iData)) * Vbl(iParm).dCoeff
                            Else
                                YPred *= dDat(iData) ^ Vbl(iParm).dCoeff
                            End If
                        Case Else   ' Linear calculation
                            YPred += Vbl(iParm).dCoeff * dDat(iData)
                    End Select
                End If
            Next iV

            If bIsLn Then YPred = Math.Exp(YPred)

            Return YPred

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "YPred")
        End Try
    End Function

    ''' <summary>
    ''' Handles a double-click on a report sheet. With bSort, the whole sheet is sorted in ascending
    ''' order on the clicked column. Otherwise, a click on a filled, off-diagonal cell of the
    ''' correlation matrix loads that pair of dData columns into HstGrf, asks bCreateGraph for a
    ''' scatterplot and moves RegressForm to tab 4. Clicks outside the matrix or on its empty upper
    ''' triangle do nothing.
    ''' </summary>
    Friend Sub Handle_spdShow_DblClick(ByRef FPSheet As SheetView, Row As Integer, Col As Integer, Optional bSort As Boolean = False)
        Dim Sort(0) As SortInfo
        Dim Sheetx, Sheety As Integer

        Try
            If bSort Then
                Sort(0) = New SortInfo(Col, True)
                With FPSheet
                    .SortRange(0, 0, .RowCount, .ColumnCount, True, Sort)
                End With
            ElseIf Row >= CorrCoeffRowStart And Row <= CorrCoeffRowEnd And Col >= CorrCoeffColStart And Col <= CorrCoeffColEnd Then

                If FPSheet.Cells(Row, Col).Text <> "" Then
                    ' The matrix cell offsets become variable numbers, which are also dData
                    ' columns: Sheetx comes from the column and Sheety from the row. Example: row
                    ' CorrCoeffRowStart+2, column 1 gives Y from column 1 and X from column 3.
                    Sheetx = Col - CorrCoeffColStart + 1
                    Sheety = Row - CorrCoeffRowStart + 1
                    If Sheetx = Sheety Then
                        Dim sMsg, sTitle, sDispOpt As String
                        sMsg = "A scatterplot is not provided for a variable paired with itself"
                        sTitle = " "
                        sDispOpt = "/O"
                        Display_Dialog(sMsg, sTitle, sDispOpt)
                        Exit Sub
                    End If

                    'Set up Excel workbook to receive the projection data, if not already set up
                    If Not GetGraphHostWkBk_WkSht(GrfHost) Then Exit Sub
                    ' Both the workbook lookup and a non-empty workbook name are required before
                    ' any graph state is changed.
                    If String.IsNullOrEmpty(GrfHost.sWkBk) Then Exit Sub

                    'set up and load the data into the selected columns for plotting
                    ReDim HstGrf(0 To RegStats.lCases)
                    ' HstGrf runs from 0 to lCases with index 0 unused. The curve, projection and
                    ' proposal overlays are turned off for a plain scatterplot.
                    bShowCrv = False
                    bShowProj = False
                    bShowProp = False

                    For iRw As Integer = 1 To RegStats.lCases
                        HstGrf(iRw).Y = dData(iRw - 1, Sheetx)
                        HstGrf(iRw).X = dData(iRw - 1, Sheety)
                    Next iRw

                    sYVarName = Trim$(Vbl(Sheetx).sDesc)
                    sXVarName = Trim$(Vbl(Sheety).sDesc)
                    sGraphTitle = "Scatterplot of " & sYVarName & " vs. " & sXVarName

                    If bCreateGraph() Then
                        With EZQforms.RegressForm
                            ' ToTopOfTabStack receives the previous sNewWSname before it is
                            ' replaced with XLDataPlot.
                            .ToTopOfTabStack(.TabControl.SelectedIndex, .Text, sNewWSname)
                            sNewWSname = "XLDataPlot"
                            .TabControl.SelectTab(4)
                            .Text = "Data scatterplot of pair of variables"
                            .btnNext.Enabled = False
                            .btnBack.Enabled = True

                        End With
                    End If
                End If
            End If
        Catch excpt As Exception
            Dim sMsg As String = excpt.Message
            Display_Error(sMsg, Err.Number, "Handle_spdShow_DblClick")
        End Try

    End Sub

    ''' <summary>
    ''' Maps the selected tab of RegressForm to a fixed action string. For tabs 2 to 4 it also
    ''' compares the text of lblRptType, ignoring case. For example, tab 2 with "Reg Results" gives
    ''' "reg.results", or "reg.graph.results.choosing" while a ChooseGraph form exists. Unknown
    ''' combinations, a missing RegressForm and errors all give an empty string.
    ''' </summary>
    Friend Function CurrentAction_ID() As String
        'converts regress-form.TabControl.Selected.Index into an ID string that
        'mimics the status of the operation on that tab page.  Is needed for interaction
        'with the help system as well as some other things.

        CurrentAction_ID = String.Empty
        Try
            'if dialogs are among the tabs representing the parent, then this will
            'have to be set up to handle the information that comes and uses that 
            'information appropriately
            If FormExists(EZQforms.RegressForm) Then
                Select Case EZQforms.RegressForm.TabControl.SelectedIndex
                    Case 0
                        'this is data input, which is tab page[0],
                        Return "reg.data"
                    Case 1
                        Return "reg.hub"
                    Case 2
                        Select Case EZQforms.RegressForm.lblRptType.Text.ToUpper
                            Case "CORR COEF"
                                Return "reg.coeff"
                            Case "REG RESULTS"
                                If FormExists(EZQforms.ChooseGraph) Then
                                    Return "reg.graph.results.choosing"
                                Else
                                    Return "reg.results"
                                End If
                            Case "PCT DIFF"
                                Return "reg.residuals"
                            Case Else
                                Return String.Empty
                        End Select
                    Case 3
                        Select Case EZQforms.RegressForm.lblRptType.Text.ToUpper
                            Case "PROJ"
                                Return "reg.projections"
                            Case Else
                                Return String.Empty
                        End Select
                    Case 4
                        Select Case EZQforms.RegressForm.lblRptType.Text.ToUpper
                            Case "CORR COEF"
                                Return "reg.graph.scatterplot"
                            Case "GRAPH"
                                If FormExists(EZQforms.ChooseGraph) Then
                                    Return "reg.graph.results.choosing"
                                Else
                                    Return "reg.graph.results"
                                End If
                            Case "PROJ"
                                If FormExists(EZQforms.ChooseGraph) Then
                                    Return "reg.graph.projections.choosing"
                                Else
                                    Return "reg.graph.projections"
                                End If
                            Case Else
                                Return String.Empty
                        End Select

                    Case Else
                        Return String.Empty
                End Select

            Else
                Return String.Empty
            End If

        Catch excpt As Exception
            Dim sMsg As String = excpt.Message()
            Display_Error(sMsg, Err.Number, "CurrentAction_ID")
            Return String.Empty
        End Try
    End Function


    Friend Sub SuppressWinDefaultContextMenus(ByRef frm As Form)

        ' One empty ContextMenuStrip is created and shared by every text box the walk reaches.
        Dim ctx As New ContextMenuStrip
        For Each ctrl As Control In frm.Controls
            SuppressWinDefaultContextMenus_Recursive(ctrl, ctx)
        Next

    End Sub

    ''' <summary>
    ''' Walks the control tree depth first. Each TextBox without its own menu gets the shared empty
    ''' strip in place of the standard text box menu, while other controls only pass the walk on to
    ''' their children.
    ''' </summary>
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
