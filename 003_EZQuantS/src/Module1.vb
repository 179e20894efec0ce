' Holds the program-wide state of the sampling program and the shared routines that start it, pick
' the sampling form and read its files. Main shows a splash form, loads the recent-file list and
' runs the main form. Initiate_App_Form then opens the form chosen by Samp_Inf.AppId, which
' bIsEzqSamplingFile may set from the header of a saved sampling file. Import text files pass
' through bTextRecordLengthsOK, whose checkers fill ImportFile, DataGridCol, MaxCharInField and
' StartByte for the grid that displays the file. Unifrm with Ustart and BuildRandomStart supply
' random numbers, the plan routines write and read the SPlan fields in one fixed order, and the
' Word routines share the single MyWord instance and the WordFilesAdded list.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports EZQuantS.EZQ_Common

Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Contains the variables for the various EZQS procedures
''' </summary>
''' <remarks></remarks>
Module Module1
    ''' <summary>
    ''' One slot per form of the program. Initiate_App_Form fills the slot for the current AppId,
    ''' and the other routines test a slot with FormExists before they use it.
    ''' </summary>
    Friend EZQforms As EZQform
    ''' <summary>
    ''' Describes the import file being read. The dialog shown by bGet_ImportFile is expected to set
    ''' Path, and the record checkers fill Type, RecordCount, RecordLength and PsuedoRecordLength.
    ''' </summary>
    Friend ImportFile As ImportFileSpecs

    ''' <summary>
    ''' Values for ImportFile.Type. When a fixed-length text file has lines of different lengths,
    ''' bTextRecordLengthsOK can switch it to 4, variable and delimited.
    ''' </summary>
    Friend Const ImportFileTypeNone As Short = 0
    Friend Const ImportFileTypeAccess As Short = 1
    Friend Const ImportFileTypeExcel As Short = 2
    Friend Const ImportFileTypeTextFxd As Short = 3
    Friend Const ImportFileTypeTextVar As Short = 4

    ''' <summary>
    ''' Current application id and sample-type flags. bIsEzqSamplingFile and
    ''' MultipleExistingFilesSelectionHandler write AppId, and CurrentAction_ID, Initiate_App_Form
    ''' and sAppDesc read it.
    ''' </summary>
    Friend Samp_Inf As Sampling_App_Inf
    Friend Samp_Inf_Reset As Sampling_App_Inf


    Friend Strata() As Strat
    Friend Prj() As Projections_By_Stratum

    ''' <summary>
    ''' One entry per display column of the import grid. ChkFxdRecLenFile sizes it to the longest
    ''' line, and ChkVarRecLenFile sizes it to the sum of the widest field widths.
    ''' </summary>
    Friend DataGridCol() As DataGridColSpecs
    Friend Universe As UnivInfo 'Create an instance of that type of struct
    Friend VarSSz As VarSz 'Create an instance of that type of struct
    Friend VarSSzClear As VarSz
    Friend SPlan As SampPlan
    Friend SplItem() As Item_Sample_Results
    Friend RanSetParms() As RanRange
    ''' <summary>
    ''' The single Word instance shared by bWordObjOK and WordCleanUp; WordCleanUp sets it back to
    ''' Nothing when it ends.
    ''' </summary>
    Friend MyWord As Word.Application 'word.application
    ''' <summary>
    ''' Documents recorded by AddWordDocsToList; WordCleanUp closes the ones Word reports as saved.
    ''' </summary>
    Friend WordFilesAdded() As FLST


    'Import variables
    Friend RandomNums(,) As Long
    ''' <summary>
    ''' Byte offset at which each line of the import file starts, filled by
    ''' GetRecordsStartingPositions. Entry k is the start of line k, counted from zero, so a line
    ''' can be reached by seeking to its offset.
    ''' </summary>
    Friend StartByte() As Long
    ''' <summary>
    ''' Widest text seen in each field position of a delimited import file, kept by
    ''' ChkVarRecLenFile. The sum of these widths gives the pseudo record length used to lay the
    ''' fields out as fixed columns.
    ''' </summary>
    Friend MaxCharInField() As Integer
    Friend Deactivate_MainForm_Tool_Edit_strips As Boolean
    Friend Const scNewDoc As String = "(new document)"
    Friend sNewDocName As String
    Friend bWordWasRunning As Boolean
    Friend bWordHdrFtr As Boolean
    ''' <summary>
    ''' The program's title on the splash and About forms (shared with 002).
    ''' </summary>
    Friend sMsgTitle As String = "EZ-Quant Statistical Sampling"

    ''' <summary>
    ''' Maps the current application id and the selected tab to a key string; on report tabs the
    ''' report type shown in lblRptType also counts. Any combination without a case returns
    ''' String.Empty, and so does an exception after it is shown. Example: AppId 11 on tab 3 with
    ''' report type 'Random Numbers' gives att.rand.output, and any other report type on that tab
    ''' gives att.sizer.output.
    ''' </summary>
    Friend Function CurrentAction_ID() As String
        Try
            Select Case Samp_Inf.AppId
                Case 0
                    ' The sizer form is read without a FormExists check, so AppId 0 depends on
                    ' Initiate_App_Form having created it.
                    Select Case EZQforms.SampleSizer_Amounts.TabControl.SelectedIndex
                        Case 0
                            Return "var.sizer"
                        Case 1
                            Return "var.sizer.output"
                    End Select
                Case 1
                    ' For AppId 1 an open sizer form on tab 0 or 1 decides first. When the sizer
                    ' form is missing or on another tab, the attributes form's tab decides.
                    If FormExists(EZQforms.SampleSizer_Amounts) Then
                        Select Case EZQforms.SampleSizer_Amounts.TabControl.SelectedIndex
                            Case 0
                                Return "var.sizer"
                            Case 1
                                Return "var.sizer.output"
                        End Select
                    End If
                    Select Case EZQforms.Sampling_Attributes.TabControl.SelectedIndex
                        Case 2
                            Return "var.rand"
                        Case 3
                            Return "var.rand.output"
                    End Select
                Case 2, 3
                    ' The tab indexes do not follow page order: 8 is the Access browse page and 4
                    ' is the parameters page. Page 4 reports the sizer's tab instead when the
                    ' sizer form is open.
                    Select Case EZQforms.Selection_Amounts.TabControl.SelectedIndex
                        Case 0
                            Return "var.sel.text"
                        Case 1
                            Return "var.sel.access"
                        Case 8
                            Return "var.sel.access.browse"
                        Case 2
                            Return "var.sel.excel"
                        Case 4
                            If FormExists(EZQforms.SampleSizer_Amounts) Then
                                Select Case EZQforms.SampleSizer_Amounts.TabControl.SelectedIndex
                                    Case 0
                                        Return "var.sel.sizer"
                                    Case 1
                                        Return "var.sel.sizer.output"
                                End Select
                            Else
                                Return "var.sel.parms"
                            End If
                        Case 6
                            Return "var.sel.univ.list"
                        Case 7
                            ' Report keys come from the label text compared in upper case, so the
                            ' label's wording must stay in step with these strings.
                            Select Case EZQforms.Selection_Amounts.lblRptType.Text.ToUpper
                                Case "UNIV PROFILE"
                                    Return "var.sel.univ.profile"
                                Case "STRATA PROFILE"
                                    Return "var.sel.strata"
                                Case "SHOWSMP"
                                    Return "var.sel.sample"
                            End Select

                    End Select
                Case 4, 5, 6
                    Select Case EZQforms.Evaluation_Amounts.TabControl.SelectedIndex
                        Case 0
                            Return "var.eval.strata"
                        Case 1
                            Return "var.eval.detail"
                        Case 3
                            Select Case EZQforms.Evaluation_Amounts.lblRptType.Text.ToUpper
                                Case "SHOWSUM"
                                    Return "var.eval.summary"
                                Case "SHOWPROJ"
                                    Return "var.eval.project"
                                Case "SHOWCONT"
                                    Return "var.eval.contrib"
                            End Select
                    End Select
                Case 10
                    Select Case EZQforms.Sampling_Attributes.TabControl.SelectedIndex
                        Case 0
                            Return "att.sizer"
                        Case 3
                            Return "att.sizer.output"
                    End Select
                Case 11
                    Select Case EZQforms.Sampling_Attributes.TabControl.SelectedIndex
                        Case 0
                            Return "att.sizer"
                        Case 2
                            Return "att.rand"
                        Case 3
                            If (EZQforms.Sampling_Attributes.lblRptType.Text.ToUpper = "RANDOM NUMBERS") Then
                                Return "att.rand.output"
                            Else
                                Return "att.sizer.output"
                            End If
                    End Select
                Case 12
                    Select Case EZQforms.Sampling_Attributes.TabControl.SelectedIndex
                        Case 1
                            Return "att.eval"
                        Case 3
                            Return "att.eval.output"
                    End Select
                ' bIsEzqSamplingFile sets AppId 20 for files that hold only a sampling plan.
                Case 20
                    Return "var.att.plan" 'var sample plan only
            End Select
            Return String.Empty
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "CurrentAction_ID"
            Display_Error(sMsg, nErrNum, scaller)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Creates the main form and sets the wait cursor, then builds gsAppVer from
    ''' Major.Minor.Revision, leaving out the build number. A splash form is shown while the
    ''' recent-file list is loaded. Any exception is shown, and End then stops the process.
    ''' Application.Run returns only after the main form closes, and Finally then restores the
    ''' default cursor.
    ''' </summary>
    <STAThread()>
    Sub Main()
        Dim sMsg, sTitle, sButtons As String
        Dim nErrNum As Integer
        Const nMinTime As Single = 3.0 'minimum time (seconds) to display splash form
        Try
            EZQforms.Main = New Main_form()
            Cursor.Current = Cursors.WaitCursor

            gsAppVer = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
            If gbBeta Then gsAppVer = gsAppVer & " Beta"

            Dim Splash1 As New Splash_form
            Splash1.Cursor = Cursors.WaitCursor
            Splash1.Show()
            ' DoEvents lets the splash form paint before the registry reads and the pause run.
            Application.DoEvents()

            'Load viewed file name list from registry
            Dim i As Integer
            ' Slot i is read from key File(i+1) under the Files section of the program title, with
            ' empty text when the key is absent. The size of sFileList fixes how many entries are
            ' read.
            For i = 0 To UBound(sFileList)
                sFileList(i) = GetSetting(My.Application.Info.Title, "Files", "File" & CStr(i + 1), "")
            Next
            ShowHistoryList()

            'Disp beta designation if beta version
            If gbBeta Then OverlayBeta(Splash1, Splash1.PictureBox1)

            'Pause for minimum time up to nMinTime
            Pause(nMinTime)
            ' The splash form is disposed before the main form's message loop starts.
            Splash1.Dispose()
            Application.Run(EZQforms.Main)
        Catch ex As Exception
            sMsg = ex.Message
            nErrNum = Err.Number
            Dim scaller As Object = "sub Main"
            Display_Error(sMsg, nErrNum, scaller)
            End
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Shows the import dialog modally over the main form. Success is judged only by
    ''' ImportFile.Path being non-empty after the dialog closes; this function does not clear Path
    ''' beforehand.
    ''' </summary>
    Friend Function bGet_ImportFile() As Boolean
        EZQforms.GetImportFile = New FileImport_form
        EZQforms.GetImportFile.ShowDialog(EZQforms.Main)
        Return ImportFile.Path <> ""
    End Function
    ''' <summary>
    ''' Initiates the sampling application screen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Initiate_App_Form() As Boolean
        Try
            ' Creates the form for the current AppId and reads EZQforms.FormLoadedOK once the
            ' constructor returns. On success the form is parented, shown centred, and the opening
            ' form is closed; otherwise the new form is closed and False is returned. Ids 7 to 19
            ' have no form here and fall through to False, as does any unlisted id.
            Select Case Samp_Inf.AppId
                Case 0
                    EZQforms.SampleSizer_Amounts = New SampleSizer_Amounts_form
                    If EZQforms.FormLoadedOK Then
                        SetParent_Show_Center(EZQforms.SampleSizer_Amounts)
                        CloseForm_IfItExists(EZQforms.InitOpen)
                        Return True
                    Else
                        EZQforms.SampleSizer_Amounts.Close()
                        Return False
                    End If

                Case 1, 10, 11, 12
                    EZQforms.Sampling_Attributes = New Sampling_Attributes_form
                    If EZQforms.FormLoadedOK Then
                        SetParent_Show_Center(EZQforms.Sampling_Attributes)
                        CloseForm_IfItExists(EZQforms.InitOpen)
                        Return True
                    Else
                        EZQforms.Sampling_Attributes.Close()
                        Return False
                    End If

                Case 2, 3
                    EZQforms.Selection_Amounts = New SampleSelector_Amounts_form
                    If EZQforms.FormLoadedOK Then
                        SetParent_Show_Center(EZQforms.Selection_Amounts)
                        CloseForm_IfItExists(EZQforms.InitOpen)
                        Return True
                    Else
                        EZQforms.Selection_Amounts.Close()
                        Return False
                    End If

                Case 4, 5, 6
                    EZQforms.Evaluation_Amounts = New SampleEvaluator_Amounts_form
                    If EZQforms.FormLoadedOK Then
                        SetParent_Show_Center(EZQforms.Evaluation_Amounts)
                        CloseForm_IfItExists(EZQforms.InitOpen)
                        Return True
                    Else
                        EZQforms.Evaluation_Amounts.Close()
                        Return False
                    End If

                Case 7
                Case 8

                Case 9
                Case 13
                Case 14
                Case 15
                Case 16

                Case 17
                Case 18
                Case 19
                Case 20
                    ' A plan form needs a stand-alone plan file, which bIsEzqSamplingFile records
                    ' in SplanFile_StandAlone when it sets AppId 20.
                    If SplanFile_StandAlone = String.Empty Then
                        Return False
                    End If
                    EZQforms.SamplePlan = New SamplePlan_form
                    If EZQforms.FormLoadedOK = True Then
                        SetParent_Show_Center(EZQforms.SamplePlan)
                        CloseForm_IfItExists(EZQforms.InitOpen)
                        Return True
                    Else
                        EZQforms.SamplePlan.Close()
                        Return False
                    End If
            End Select
            Return False
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "Initiate_App_Form"
            Display_Error(sMsg, nErrNum, scaller)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adapter for callers that hold the file name in an Object. It converts the name to a String,
    ''' runs bIsEzqSamplingFile and writes the string back through the ByRef argument.
    ''' </summary>
    Friend Function bIsEzqFile(ByRef FileToBeTested As Object) As Boolean
        Dim sFileToBeTested As String = FileToBeTested
        Dim brtn As Boolean = bIsEzqSamplingFile(sFileToBeTested)
        FileToBeTested = sFileToBeTested
        Return brtn
    End Function

    ''' <summary>
    ''' Builds the sample description from the Samp_Inf flags. bPusOnly is checked first, then
    ''' bDUSsngl, bDUSmult and bMixed in that order, so the first set flag wins and 'Sample' is the
    ''' fallback.
    ''' </summary>
    Friend Function sAppDesc() As String
        If Samp_Inf.bPusOnly Then
            ' Strata holds the high dollar stratum, the sampling strata and the total.
            If Strata.Length > 3 Then
                Return "Stratified Physical Unit Sample"
            Else
                Return "Physical Unit Sample"
            End If
        Else
            If Samp_Inf.bDUSsngl Then
                Return "Dollar Unit Sample"
            ElseIf Samp_Inf.bDUSmult Then
                Return "Stratified Dollar Unit Sample"
            ElseIf Samp_Inf.bMixed Then
                Return "Physical Unit and Dollar Unit Stratified Sample"
            Else
                Return "Sample"
            End If
        End If
    End Function
    ''' <summary>
    ''' Determines if the specified file is an EZ-Quant file saved by the Sampler/Selector application
    ''' </summary>
    ''' <param name="FileToBeTested"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function bIsEzqSamplingFile(ByRef FileToBeTested As String) As Boolean
        ' Validates a saved sampling file in stages and, on success, sets Samp_Inf.AppId, the
        ' sample-type flags and FileDataFormat. The first line must contain EZ-Q, SAMP and VER and
        ' must yield a format above 0. A PLAN file is offered as plan-only with AppId 20;
        ' otherwise the line must name dollar unit, physical unit or both. The record after the
        ' [DATA] line must hold three numeric fields. Each failure returns False, and AppId is
        ' changed only in the plan case or once every check has passed.
        Try
            Dim sRec As String
            Dim bDus, bPu, bDusAndPu As Boolean
            Using MyReader As New FileIO.TextFieldParser(FileToBeTested)
                If MyReader.EndOfData Then
                    Display_Dialog("File is empty", "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")
                MyReader.HasFieldsEnclosedInQuotes = True
                ' The raw first line is upper-cased so the keyword tests below ignore case. It is
                ' read with ReadLine rather than ReadFields, so its quotes and commas stay in it.
                sRec = MyReader.ReadLine.ToUpper()
                If sRec.IndexOf("EZ-Q") < 0 Then
                    Display_Dialog("Not an EZ-Quant data file", "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If
                If sRec.IndexOf("SAMP") < 0 Then
                    Display_Dialog("Not an EZ-Quant sampling data file", "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If
                If sRec.IndexOf("VER") < 0 Then
                    Display_Dialog("File was saved using a Beta version of EZ-Quant and cannot be read into this version.", _
                     "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If
                ' DataFormat reads the version text that follows VER. A result of 0 means it could
                ' not be parsed, and that has already been reported.
                Dim nFileFormat As Integer = DataFormat(sRec, FileToBeTested)
                If nFileFormat <= 0 Then Return False
                If sRec.IndexOf("PLAN") >= 0 Then
                    If Display_Dialog("File contains only data for an EZ-Quant sampling plan." & vbNewLine & vbNewLine & _
                                   "Continue with the file?", "EZ-Quant Statistical Sampling", "/Y/n") = DialogResult.Yes Then
                        Samp_Inf.AppId = 20
                        SplanFile_StandAlone = FileToBeTested
                        Return True
                    Else
                        Return False
                    End If
                End If
                ' A header naming both kinds sets bDusAndPu, which later forces bMixed and AppId
                ' 6.
                bDus = sRec.IndexOf("DOLLAR UNIT") >= 0
                bPu = sRec.IndexOf("PHYSICAL UNIT") >= 0
                bDusAndPu = bDus And bPu

                If Not (bDus Or bPu) Then
                    Display_Dialog("Sampling type (dollar unit Of physical unit) could Not be determined For the file.", _
                    "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If

                ' Skips lines until one reads [DATA] once trimmed and unquoted. Reaching the end
                ' first returns False without a message.
                Do
                    If MyReader.EndOfData Then Return False
                Loop While StripBracketingQuotes(MyReader.ReadLine.ToUpper) <> "[DATA]"
                Dim Flds() As String = MyReader.ReadFields
                Dim sMsg As String = String.Empty
                ' The record after [DATA] must have exactly three numeric fields. Example: 3,1,0
                ' passes, while a record of two fields or one with a text field fails.
                If Flds.Length = 3 Then
                    If Not (IsNumeric(Flds(0)) And IsNumeric(Flds(1)) And IsNumeric(Flds(2))) Then sMsg = "Stratification design could Not be determined from the file."
                Else
                    sMsg = "Stratification design could Not be determined from the file."
                End If
                If sMsg IsNot String.Empty Then
                    Display_Dialog(sMsg, "EZ-Quant Statistical Sampling", "/O")
                    Return False
                End If
                With Samp_Inf
                    ' Going by the messages, AppId 4 expects a physical unit file and AppId 5 a
                    ' dollar unit file. A file of the other kind only raises a question, and
                    ' answering No returns False.
                    If .AppId = 4 Then
                        If bDus Then
                            sMsg = "A physical unit sample was expected" & vbNewLine & "but the file Is For a dollar unit sample"
                        ElseIf bDusAndPu Then
                            sMsg = "A physical unit sample was expected" & vbNewLine & "but the file Is For combined dollar And physical unit sampling"
                        End If
                    ElseIf .AppId = 5 Then
                        If bPu Then
                            sMsg = "A dollar unit sample was expected" & vbNewLine & "but the file Is For a physical unit sample"
                        ElseIf bDusAndPu Then
                            sMsg = "A dollar unit sample was expected" & vbNewLine & "but the file Is For combined dollar And physical unit sampling"
                        End If
                    End If
                    If sMsg IsNot String.Empty Then
                        sMsg &= vbNewLine & vbNewLine & "Continue With the file?"
                        If Display_Dialog(sMsg, " ", "/Y/n") = DialogResult.No Then
                            Return False
                        End If
                    End If
                    ' Mixed files always become AppId 6. Otherwise an AppId of 6 is kept; for any
                    ' other id the file decides: physical unit gives 4 with bPusOnly, and dollar
                    ' unit gives 5 with bDUSsngl. When AppId is 6 and the file has only one kind,
                    ' the flags are left as they were.
                    If bDusAndPu Then
                        .bMixed = True
                        .AppId = 6
                    ElseIf .AppId <> 6 Then
                        If bPu Then
                            .bPusOnly = True
                            .bDUSsngl = False
                            .AppId = 4
                        ElseIf bDus Then
                            .bDUSsngl = True
                            .bPusOnly = False
                            .AppId = 5
                        End If
                    End If
                    .FileDataFormat = nFileFormat
                End With
                Return True
            End Using
        Catch ex As System.IO.DirectoryNotFoundException
            ' Both not-found cases report the name held in sEZQFile(0).
            Display_Dialog("The file '" & sEZQFile(0) & "' could not be found.", _
                       "EZ-Quant Sample Evaluation", "/O")
            Return False
        Catch ex As System.IO.FileNotFoundException
            Display_Dialog("The file '" & sEZQFile(0) & "' could not be found.", _
                       "EZ-Quant Sample Evaluation", "/O")
            Return False
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "bIsEzqSamplingFile"
            Display_Error(sMsg, nErrNum, scaller)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cuts the version text out of the first line, from VER up to but not including the next
    ''' comma, or to the end of the line. Example: 'EZ-QUANT SAMPLING,VER 1.2.5,DATA' gives 'VER
    ''' 1.2.5', which iDataFormat turns into a format number. Any error is shown and returns 0.
    ''' </summary>
    Friend Function DataFormat(ByRef FirstLine As String, ByRef FileToBeTested As String) As Integer
        Try
            Dim nIdx As Integer = FirstLine.IndexOf("VER")
            Dim sTmp As String = FirstLine.Substring(nIdx, FirstLine.Length - nIdx)
            nIdx = sTmp.IndexOf(","c)
            If nIdx > 0 Then
                sTmp = sTmp.Substring(0, nIdx)
            End If
            Return iDataFormat(FileToBeTested, sTmp)
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "DataFormat"
            Display_Error(sMsg, nErrNum, scaller)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Parses 'ver V.R.M' into a data format number: 1 for version 0.0.M with M below 13, 2 for any
    ''' other version with V below 2, and 3 from version 2 on. Example: 'ver 1.2.5' drops its first
    ''' three characters, takes 1, 2 and 5, and returns 2; 'ver 0.0.12' returns 1, and 'ver 2.0.0'
    ''' returns 3. Text from 'beta' on is dropped. Text without two dots, or with parts that do not
    ''' convert, throws; the failure is shown with sFl and the original text, and 0 is returned.
    ''' </summary>
    Friend Function iDataFormat(ByRef sFl As String, ByVal sT As String) As Integer
        sT = sT.ToLower
        Dim sTmp As String = sT
        Try
            sT = sT.Substring(3, sT.Length - 3)
            Dim nIdx As Integer = sT.IndexOf("beta")
            If nIdx >= 0 Then
                sT = sT.Substring(0, nIdx)
            End If
            nIdx = sT.IndexOf("."c)
            Dim nV As Integer = CType(sT.Substring(0, nIdx), Integer)
            Dim nIdx2 As Integer = sT.IndexOf("."c, nIdx + 1)
            Dim nR As Integer = CType(sT.Substring(nIdx + 1, nIdx2 - nIdx - 1), Integer)
            Dim nM As Integer = CType(sT.Substring(nIdx2 + 1, sT.Length - nIdx2 - 1), Integer)
            If nV = 0 And nR = 0 And nM < 13 Then
                Return 1
            ElseIf nV < 2 Then
                Return 2
            Else
                Return 3
            End If

        Catch ex As Exception
            Display_Dialog("Version and/or format of data file:" & vbCr &
                vbNewLine & sFl & vbNewLine & vbCr &
                " could not be determined from: '" & sTmp & "'", " ", "/O")
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Trims the text and removes at most one double quote from each end. Example: "[DATA]" in
    ''' quotes becomes [DATA]. Quotes inside the text are kept.
    ''' </summary>
    Friend Function StripBracketingQuotes(ByVal S As String) As String
        Try
            S = Trim(S)
            If Left(S, 1) = """" Then S = Right(S, Len(S) - 1)
            If Right(S, 1) = """" Then S = Left(S, Len(S) - 1)
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "StripBracketingQuotes"
            Display_Error(sMsg, nErrNum, scaller)
        End Try
        Return S
    End Function


#Region "Import file major procedures"

    ''' <summary>
    ''' Checks an import text file and fills ImportFile.RecordCount and RecordLength. The
    ''' fixed-length block runs first. When line lengths differ and the user presses OK, it changes
    ''' Type to variable with a comma delimiter, and the variable block then runs in the same call,
    ''' so the file is checked again as delimited at once. An empty file or Cancel returns False,
    ''' and other file types return True without any check.
    ''' </summary>
    Friend Function bTextRecordLengthsOK() As Boolean
        With ImportFile
            If .Type = ImportFileTypeTextFxd Then
                Dim nfixd As Integer
                Dim nvar As Integer
                ' ChkFxdRecLenFile returns the longest line length, the shortest line length and
                ' the line count through its ByRef arguments.
                ChkFxdRecLenFile(nfixd, nvar, .RecordCount)
                If .RecordCount = 0 Then
                    Display_Dialog("File: " & .Path & vbNewLine & "is empty", " ", "/O")
                    Return False
                ElseIf nfixd <> nvar Then
                    Dim sMsg As String = "Record lengths not identical" & vbNewLine & vbLf &
                             "Number of records:" & vbTab & .RecordCount.ToString & vbNewLine &
                             "Longest record length:" & vbTab & nfixd.ToString & vbNewLine &
                             "Shortest record length:" & vbTab & nvar.ToString & vbNewLine & vbNewLine &
                             "Press OK and an attempt will be made to read the" & vbNewLine &
                             "file as variable record length and comma delimited." & vbNewLine
                    If Display_Dialog(sMsg, " ", "/O/c") = DialogResult.OK Then
                        ' Type 4 is ImportFileTypeTextVar, so the block below checks the file
                        ' again as comma-delimited.
                        .Type = 4
                        .TextFieldDelimiter = ","
                    Else
                        Return False
                    End If
                Else
                    ' All lines are the same length, and that length becomes the record length for
                    ' reading fixed columns.
                    .RecordLength = nfixd
                End If
            End If
        End With

        With ImportFile
            If .Type = ImportFileTypeTextVar Then
                Dim nfixd As Integer
                Dim nvar As Integer
                ChkVarRecLenFile(nfixd, nvar, .RecordCount)
                If .RecordCount = 0 Then
                    Display_Dialog("File: " & .Path & vbNewLine & vbNewLine & "is empty", " ", "/O")
                    Return False
                ElseIf nfixd <> nvar Then
                    Dim sMsg As String = "Number of fields per record not identical" & vbNewLine & vbLf &
                             "Number of records:" & vbTab & .RecordCount.ToString & vbNewLine &
                             "Biggest number of fields:" & vbTab & nfixd.ToString & vbNewLine &
                             "Smallest number of fields:" & vbTab & nvar.ToString & vbNewLine & vbNewLine &
                             "If you proceed with the file, ensure that it makes" & vbNewLine &
                             "sense to do so after the file has been read."
                    ' Unequal field counts only warn: OK keeps the file, and Cancel rejects it.
                    If Display_Dialog(sMsg, " ", "/O/c") = DialogResult.OK Then
                    Else
                        Return False
                    End If
                End If
            End If
        End With
        Return True
    End Function
    ''' <summary>
    ''' Reads every line to get the line count and the longest and shortest lengths. For each
    ''' character column it also counts how many lines have a space there. When all lines have the
    ''' same length, it records the line start offsets and marks columns for alternating field
    ''' colours. MaxLen, MinLen and Count return through ByRef, and an error is shown.
    ''' </summary>
    Friend Sub ChkFxdRecLenFile(ByRef MaxLen As Integer, ByRef MinLen As Integer, ByRef Count As Long)
        EZQforms.Main.Cursor = Cursors.WaitCursor
        Try
            Dim iReadFile As Integer
            With ImportFile
                Count = 0
                ' StreamReader.ReadLine ends a line at CR, LF or CR LF and leaves the ending out,
                ' so the lengths measured here exclude line endings.
                Using MyReader As New StreamReader(.Path)
                    Dim sInput As String
                    sInput = MyReader.ReadLine()
                    If sInput IsNot Nothing Then
                        MaxLen = sInput.Length
                        MinLen = MaxLen
                        ' DataGridCol gets one entry per character of the first line. It grows
                        ' with Preserve when a longer line appears, so the space counts already
                        ' made are kept.
                        ReDim DataGridCol(MaxLen - 1)
                    End If

                    Do Until sInput Is Nothing
                        Count += 1
                        iReadFile = sInput.Length
                        If iReadFile > MaxLen Then
                            MaxLen = iReadFile
                            ReDim Preserve DataGridCol(MaxLen - 1)
                        Else
                            MinLen = Math.Min(MinLen, iReadFile)
                        End If
                        iReadFile = -1
                        ' Counts the space at every position of the line; starting from -1 makes
                        ' the first search begin at index 0.
                        Do
                            iReadFile = sInput.IndexOf(" ", iReadFile + 1)
                            If iReadFile >= 0 Then DataGridCol(iReadFile).SpacesInCol += 1
                        Loop Until iReadFile < 0
                        sInput = MyReader.ReadLine()
                    Loop
                End Using
            End With
            ' Column separators are taken to be the columns with the highest space count. The
            ' search starts at Count, meaning a space on every line, and steps down until some
            ' column matches, then marks every column with that count. Counts never exceed Count,
            ' so the loop stops at the largest count present, which is 0 when no line contains a
            ' space.
            If MaxLen = MinLen And Count > 0 Then 'set the field color switch for alternating field coloring
                GetRecordsStartingPositions(Count)
                Dim RowDone As Boolean = False
                Dim TrySpacesInCol As Long = Count
                Do
                    For i As Integer = 0 To MaxLen - 1
                        DataGridCol(i).ColHeading = i + 1
                        If DataGridCol(i).SpacesInCol = TrySpacesInCol Then
                            DataGridCol(i).ClrSwitch = True
                            RowDone = True
                        End If
                    Next
                    If Not RowDone Then TrySpacesInCol -= 1
                Loop Until RowDone
                ' Turns the marked columns into one alternating colour value per field. The value
                ' flips when a marked column is followed by an unmarked one, so a separator keeps
                ' the colour of the field before it. Example with 'AB CD EF' on every line:
                ' columns 2 and 5 are marked, so A, B and the first space get False, C, D and the
                ' second space get True, and E and F get False.
                Dim Switch As Boolean = DataGridCol(0).ClrSwitch
                Dim Switch0 As Boolean = False
                DataGridCol(0).ClrSwitch = Switch0
                For i As Integer = 1 To MaxLen - 1
                    If Switch Then
                        If Not DataGridCol(i).ClrSwitch Then Switch0 = Not Switch0
                    End If
                    Switch = DataGridCol(i).ClrSwitch
                    DataGridCol(i).ClrSwitch = Switch0
                Next
            End If
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "ChkFxdRecLenFile"
            Display_Error(sMsg, nErrNum, scaller)
        Finally
            EZQforms.Main.Cursor = Cursors.Default 'Reset cursor to arrow
        End Try
    End Sub
    ''' <summary>
    ''' Display settings for one character column of the import grid. ClrSwitch picks one of two
    ''' alternating colours, and SpacesInCol is the space count used by ChkFxdRecLenFile. ColHeading
    ''' is the number shown above the column: the character position for fixed files, or the field
    ''' number for delimited ones.
    ''' </summary>
    Friend Structure DataGridColSpecs
        Dim ClrSwitch As Boolean
        Dim SpacesInCol As Long
        Dim ColHeading As Integer
        'The following values are used only when formatting the record variable length datasets for viewing.
        Dim Field As Integer
        Dim FieldStart As Integer
        Dim FieldEnd As Integer
    End Structure

    ''' <summary>
    ''' Removes commas that lie between a pair of double quotes, so a later split on commas keeps
    ''' the quoted value whole; the quotes themselves stay. Example: a,"1,234",b becomes a,"1234",b.
    ''' After each pair the closing-quote index moves back by the number of commas removed, and the
    ''' search resumes after it. An unpaired quote ends the work, and exceptions are passed on to
    ''' the caller.
    ''' </summary>
    Friend Sub RemoveImbeddedCommas(ByRef inValue As String)
        Try
            Dim tnc As Integer = inValue.IndexOf(""""c)
            While tnc >= 0
                Dim tnc2 As Integer = inValue.IndexOf(""""c, tnc + 1)
                If tnc2 >= 0 Then
                    Dim tnic As Integer = inValue.IndexOf(",", tnc, tnc2 - tnc)
                    Dim i As Integer = 0
                    While tnic >= 0
                        inValue = inValue.Remove(tnic, 1)
                        ' Each removed comma shifts the closing quote one place left, so the
                        ' search window is shortened to match.
                        tnic = inValue.IndexOf(",", tnic, tnc2 - (tnic + i))
                        i += 1
                    End While
                    tnc2 -= i
                End If
                If tnc2 < 0 OrElse tnc2 >= inValue.Length Then Exit While
                tnc = inValue.IndexOf(""""c, tnc2 + 1)
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Splits each line on ImportFile.TextFieldDelimiter after quoted commas are removed, and only
    ''' the first character of the delimiter is used. It counts the lines, tracks the largest and
    ''' smallest number of fields, and keeps the widest text per field position in MaxCharInField.
    ''' It then lays the fields out as fixed columns: the pseudo record length is the sum of the
    ''' widths, and DataGridCol gets one entry per character of that layout.
    ''' </summary>
    Friend Sub ChkVarRecLenFile(ByRef MaxFlds As Integer, ByRef MinFlds As Integer, ByRef Count As Long)
        Count = 0
        MaxFlds = 0
        MinFlds = 0

        EZQforms.Main.Cursor = Cursors.WaitCursor
        Try
            Dim i As Integer
            Using MyReader As New StreamReader(ImportFile.Path)
                Dim fields() As String = Nothing
                Dim sTemp As String = MyReader.ReadLine()
                While sTemp IsNot Nothing
                    Try
                        Count += 1
                        RemoveImbeddedCommas(sTemp)
                        fields = Nothing
                        fields = sTemp.Split(CChar(ImportFile.TextFieldDelimiter))
                        Dim nFl As Integer = fields.Length
                        If nFl > MaxFlds Then
                            MaxFlds = nFl
                            ReDim Preserve MaxCharInField(MaxFlds - 1)
                            ' MinFlds starts at 0, so the first line sets it along with MaxFlds.
                            If MinFlds = 0 Then MinFlds = MaxFlds
                        Else
                            MinFlds = Math.Min(MinFlds, nFl)
                        End If
                        For i = 0 To nFl - 1
                            MaxCharInField(i) = Math.Max(MaxCharInField(i), fields(i).Length)
                        Next
                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    End Try
                    sTemp = MyReader.ReadLine()
                End While
            End Using
            GetRecordsStartingPositions(Count)
            ImportFile.PsuedoRecordLength = 0
            ' Example: field widths 3 and 5 give a pseudo record length of 8.
            For i = 0 To MaxCharInField.Length - 1
                ImportFile.PsuedoRecordLength += MaxCharInField(i)
            Next
            ImportFile.RecordLength = ImportFile.PsuedoRecordLength
            Dim bClr As Boolean = False
            ReDim DataGridCol(ImportFile.PsuedoRecordLength - 1)
            Dim j As Integer = -1
            Dim st As Integer = 0
            'Fill the structure that dictates each column's characteristics.
            For i = 0 To MaxCharInField.Length - 1
                Dim en As Integer = st + MaxCharInField(i) - 1
                For j1 As Integer = MaxCharInField(i) To 1 Step -1
                    j += 1
                    DataGridCol(j).Field = i
                    DataGridCol(j).FieldStart = st
                    DataGridCol(j).FieldEnd = en
                    DataGridCol(j).ClrSwitch = bClr
                    DataGridCol(j).ColHeading = i + 1
                Next
                st = en + 1
                bClr = Not bClr
            Next
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "ChkVarRecLenFile"
            Display_Error(sMsg, nErrNum, scaller)
        Finally
            EZQforms.Main.Cursor = Cursors.Default 'Reset cursor to arrow
        End Try
    End Sub
    ''' <summary>
    ''' Fills StartByte with the byte offset at which each line starts. Entry 0 is 0, and each line
    ''' feed found stores the offset just after it in the next entry. The array has Count+1 entries,
    ''' so for a file of Count lines that each end in a line feed, the last entry equals the file
    ''' length. FileShare.ReadWrite lets other processes keep the file open for reading or writing
    ''' meanwhile.
    ''' </summary>
    Friend Sub GetRecordsStartingPositions(ByRef Count As Long)
        ReDim StartByte(CInt(Count))
        StartByte(0) = 0

        Using bf As New FileStream(ImportFile.Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' Line feeds are counted, which ends both CR LF and LF lines.
            Dim b As Byte = 10
            Dim ByteCount As Long = 0
            bf.Seek(0, SeekOrigin.Begin)

            ' The file is read one byte at a time from the start, so Position always stands just
            ' after the byte just read.
            For i As Long = 0 To bf.Length - 1
                If bf.ReadByte() = b Then
                    ByteCount += 1
                    ' Position is already past the LF. Example: in "AB" CR LF "CD" the LF is at 3,
                    ' Position is 4, and "CD" starts at 4.
                    StartByte(ByteCount) = bf.Position
                End If
            Next
        End Using
    End Sub

#End Region
    ''' <summary>
    ''' Displays the Sampler/Selector dialog routine if appropriate, saving
    ''' all current sampling data to a user selected file, to be evaluated
    ''' later by the Evaluator Application.
    ''' </summary>
    ''' <param name="bGetFileName">Optional: True causes a file name selection dialog before the save</param>
    ''' <remarks></remarks>
    Friend Sub SampleFileSave(Optional ByRef bGetFileName As Boolean = False)
        Try
            ' Runs only when a form other than the main one is open. The selector form is used
            ' when it exists, otherwise the evaluator form. bGetFileName is passed on to decide
            ' whether a file name is asked for first.
            If Application.OpenForms.Count > 1 Then
                If FormExists(EZQforms.Selection_Amounts) Then
                    EZQforms.Selection_Amounts.Save_EZQ_Sampling_File(bGetFileName)
                ElseIf FormExists(EZQforms.Evaluation_Amounts) Then
                    EZQforms.Evaluation_Amounts.Save_EZQ_Sampling_File(bGetFileName)
                End If
            End If
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "SampleFileSave"
            Display_Error(sMsg, nErrNum, scaller)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the multiple-file dialog with AppId set to 6 and bMultiFile cleared, so
    ''' Initiate_App_Form opens the evaluator form next. The dialog is expected to fill sEZQFile. An
    ''' empty first entry means nothing was picked and the routine ends, and more than one entry
    ''' sets bMultiFile.
    ''' </summary>
    Friend Sub MultipleExistingFilesSelectionHandler(ByVal sApp As String, ByVal sFile() As String)
        Try
            Samp_Inf.bMultiFile = False
            ReDim sFile(0)
            sEZQFile(0) = String.Empty

            EZQforms.GetMultipleFiles = New MultipleFiles_form
            Samp_Inf.AppId = 6
            EZQforms.GetMultipleFiles.ShowDialog(EZQforms.Main)
            If sEZQFile(0) = String.Empty Then Exit Sub
            If sEZQFile.GetUpperBound(0) > 0 Then
                Samp_Inf.bMultiFile = True
            End If
            Initiate_App_Form()
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "MultipleExistingFilesSelectionHandler"
            Display_Error(sMsg, nErrNum, scaller)
        End Try
    End Sub

    'Random number selection support*************************************************************
    Private TimeReadingPrev As Int32
    ''' <summary>
    ''' Builds a start value of nine decimal digits. A Random is seeded with the distance between
    ''' this tick reading and the one kept in TimeReadingPrev from the previous call, and nine
    ''' random bytes are drawn, since temp(8) has nine elements. Each byte b becomes the digit Int(b
    ''' / 256 * 10), from 0 to 9. Example: byte 200 gives 7.8125 and so digit 7. The digit string,
    ''' at most 999999999, goes through StringToInt, and any exception returns 0.
    ''' </summary>
    Friend Function BuildRandomStart() As Integer
        Try
            Dim StartAsStr As String = String.Empty
            Dim temp(8) As Byte
            Dim iStart As Integer = Math.Abs(Environment.TickCount())
            Dim enRan As Random = New Random(Math.Abs(TimeReadingPrev - iStart))
            enRan.NextBytes(temp)
            TimeReadingPrev = iStart
            For i As Integer = 0 To temp.Length - 1
                StartAsStr &= Int(temp(i) / 256.0F * 10).ToString()
            Next i
            Return StringToInt(StartAsStr)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the next value in [0,1) from a lagged subtractive generator whose state lives in
    ''' Static variables shared by all calls. A non-zero Seed rebuilds that state through Ustart and
    ''' is then set to 0 through ByRef, so later calls with the same variable continue the sequence.
    ''' The first call needs a non-zero Seed so that Ustart fills the state.
    ''' </summary>
    Friend Function Unifrm(ByRef Seed As Int32) As Double
        Static U(17) As Single
        Static I, J, KK As Short
        Static C, Cd, CM As Single
        Dim S As Double
        If Seed <> 0 Then
            Ustart(Seed, U, I, J, KK, C, Cd, CM)
            Seed = 0
        End If

        'generate next random number
        S = U(I) - U(J)
        If S < 0 Then S += 1
        U(I) = CSng(S)
        I = CShort(I - 1)
        If I = 0 Then I = 17
        J = CShort(J - 1)
        If J = 0 Then J = 17

        ' A second sequence C falls by Cd on each call and is wrapped by adding CM. It is
        ' subtracted from the lag result, and the difference is wrapped into [0,1) again.
        C = C - Cd
        If C < 0 Then C += CM

        S -= C
        If S < 0 Then S += 1
        Return S
    End Function

    ''' <summary>
    ''' Fills U(1) to U(17) and resets the indexes and constants that Unifrm uses. The absolute seed
    ''' gives four small starting values: Seed mod 177, 167, 157 and 147, each plus 1. Example: Seed
    ''' 1000 gives 116, 166, 59 and 119. Each U value is built from 24 bits. Every round advances a
    ''' three-term product sequence modulo 179 and a linear sequence modulo 169, and sets a bit when
    ''' their product mod 64 is at least 32, adding t = 1/2, 1/4, and so on to s.
    ''' </summary>
    Private Sub Ustart(ByRef Seed As Int32, ByRef U() As Single, ByRef i As Short, ByRef j As Short, ByRef k As Short, ByRef C As Single, ByRef Cd As Single, ByRef Cm As Single)
        Const m As Short = 17
        Const l As Short = 5
        Const tk As Short = 24
        Dim s, t As Single

        '-------------------------------
        'This is the initialization routine for the random number generator.

        i = m
        j = l
        k = tk

        C = 0.021602869F
        Cd = 0.45623308F
        Cm = 0.9999998F

        Seed = Math.Abs(Seed)
        Dim ij As Short = CShort(Seed Mod 177 + 1)
        Dim kl As Short = CShort(Seed Mod 167 + 1)
        Dim jj As Short = CShort(Seed Mod 157 + 1)
        Dim ll As Short = CShort(Seed Mod 147 + 1)
        Dim mm As Short

        Dim im As Short = 1
        Do
            s = 0
            t = 0.5
            For jk As Short = 1 To tk
                ' Every operand stays below 179, so products such as 178 * 178 = 31684 stay within
                ' the Short range.
                mm = CShort((CShort(ij * kl) Mod 179) * jj Mod 179)
                ij = kl
                kl = jj
                jj = mm
                ll = CShort((53 * ll + 1) Mod 169)
                If CShort(ll * mm) Mod 64 >= 32 Then
                    s += t
                End If
                t *= 0.5
            Next jk
            U(im) = s
            im = CShort(im + 1)
        Loop Until im > m
    End Sub

#Region "Plan routines"
    ''' <summary>Reads the main plan fields from the user selected file
    ''' </summary>
    ''' <param name="MyReader">The opened file to be read</param>
    ''' <remarks></remarks>
    Friend Sub SPlan_ReadSettingsFromFile(ByVal MyReader As FileIO.TextFieldParser)
        ' Reads the plan fields, one record each, in the order SPlan_WriteSettingsToFile writes
        ' them, so the two routines must change together. The reader must already be past the
        ' [SPLAN] line, because the first record read is the assessment number. Reading stops
        ' quietly at the first missing record or [DATA] line and leaves the remaining fields as
        ' they were. Text fields go through RestoreCRLF, and numbers go through StringToInt or
        ' StringToDouble.
        Dim sRecord As String = String.Empty
        Try
            With SPlan
                If GetSplanRecord(MyReader, sRecord) = False Then
                    Exit Sub
                End If
                .sAssmtNo = sRecord
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sAssmtDesc = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iSamplTest = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sObjective = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sError = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sSampUnit = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sScope = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .dQty = StringToDouble(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .dAmt = StringToDouble(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sFrameDesc = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iFrameRec = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sFrameRec1 = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sFrameRec2 = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iApp1 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iApp2 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iApp3 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iApp4 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sSplOther = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .dPrec = StringToDouble(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .dConf = StringToDouble(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .lSmpSize = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sCritError = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sAlarm = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sAttribSmpSize = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iSel1 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iSel2 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iSel3 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sTool = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sRandomize = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sManualSel = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iEval1 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .iEval2 = StringToInt(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sEvalTool = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                .sManualEval = RestoreCRLF(sRecord)
                If GetSplanRecord(MyReader, sRecord) = False Then Exit Sub
                ' A numeric seed is kept as text. Any other value stores the text 'True' when the
                ' record is empty and 'False' otherwise.
                If IsNumeric(sRecord) Then
                    .sSeed = sRecord
                Else
                    .sSeed = CStr(sRecord = String.Empty)
                End If
                ' Then skips ahead to the [DATA] line, or to the end of the file, so the caller
                ' continues with the data section.
                Do
                    If MyReader.EndOfData Then Exit Do
                Loop While StripBracketingQuotes(MyReader.ReadLine.ToUpper) <> "[DATA]"

            End With
        Catch ex As Exception
            Dim sMsg As String = ex.Message()
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "Read_SPlan"
            Display_Error(sMsg, nErrNum, scaller)
        End Try
    End Sub
    ''' <summary>
    ''' Return a record from the line-by-line read without leading or trailing quotes
    ''' </summary>
    ''' <param name="MyReader"></param>
    ''' <param name="sRecord"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetSplanRecord(ByVal MyReader As FileIO.TextFieldParser, ByRef sRecord As String) As Boolean
        ' Reads one parsed record and keeps only its first field. It returns False at the end of
        ' the data, where ReadFields gives Nothing. It also returns False when the trimmed first
        ' field starts with [DATA], and that line has then already been consumed.
        Dim temp() As String = MyReader.ReadFields
        If temp Is Nothing Then Return False
        If temp(0).Trim.ToUpper.IndexOf("[DATA]") = 0 Then Return False
        sRecord = temp(0)
        Return True
    End Function

    ''' <summary>
    ''' Replaces CR, LF, tab and double quote with the control characters 1 to 4, so a text value
    ''' fits on one quoted line of the plan file; RestoreCRLF reverses this. Example: a description
    ''' 'A', CR LF, 'B' is stored as A, Chr(1), Chr(2), B.
    ''' </summary>
    Friend Function StripCRLF(ByVal S As String) As String
        S = Replace(S, vbCr, Chr(1))
        S = Replace(S, vbLf, Chr(2))
        S = Replace(S, vbTab, Chr(3))
        S = Replace(S, """", Chr(4))
        Return S
    End Function
    ''' <summary>
    ''' Inverse of StripCRLF, applied to the text fields read by SPlan_ReadSettingsFromFile.
    ''' </summary>
    Friend Function RestoreCRLF(ByVal S As String) As String
        S = Replace(S, Chr(1), vbCr)
        S = Replace(S, Chr(2), vbLf)
        S = Replace(S, Chr(3), vbTab)
        S = Replace(S, Chr(4), """")
        Return S
    End Function

    ''' <summary>
    ''' Wraps a value in double quotes and ends the line. Values passed through StripCRLF contain no
    ''' quote, so the parser reads each one back as a single field.
    ''' </summary>
    Function QtL(S As String) As String
        Return """" & S & """" & vbCrLf
    End Function
    ''' <summary>
    ''' Writes all sampling plan content to the StreamWriter
    ''' </summary>
    ''' <param name="OutputFile">The output file stream (already opened)</param>
    ''' <remarks></remarks>
    Friend Sub SPlan_WriteSettingsToFile(ByRef OutputFile As System.IO.StreamWriter)

        ' Writes one record per plan field, in the order SPlan_ReadSettingsFromFile reads them.
        ' Fields that do not apply to the chosen options are still written, as empty quoted text
        ' or 0, so the number and order of records never depend on the options. Example: iFrameRec
        ' 2 writes sFrameRec1 and an empty record for sFrameRec2, while iFrameRec 4 writes both.
        Dim sb As New System.Text.StringBuilder
        Dim sw As New System.IO.StringWriter(sb)

        sw.Write(QtL("[SPLAN]"))
        With SPlan

            sw.Write(QtL(.sAssmtNo))
            sw.Write(QtL(StripCRLF(.sAssmtDesc)))
            sw.Write(.iSamplTest.ToString & vbCrLf)
            sw.Write(QtL(StripCRLF(.sObjective)))
            sw.Write(QtL(StripCRLF(.sError)))
            sw.Write(QtL(StripCRLF(.sSampUnit)))
            sw.Write(QtL(StripCRLF(.sScope)))
            sw.Write(.dQty.ToString & vbCrLf)
            sw.Write(.dAmt.ToString & vbCrLf)
            sw.Write(QtL(StripCRLF(.sFrameDesc)))
            sw.Write(.iFrameRec.ToString & vbCrLf)
            If .iFrameRec = 2 Or .iFrameRec = 4 Then
                sw.Write(QtL(StripCRLF(.sFrameRec1)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            If .iFrameRec = 3 Or .iFrameRec = 4 Then
                sw.Write(QtL(StripCRLF(.sFrameRec2)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            ' iApp1 to iApp4 are written in numeric order, matching the reader, whatever order the
            ' structure declares them in.
            sw.Write(.iApp1.ToString & vbCrLf)
            sw.Write(.iApp2.ToString & vbCrLf)
            sw.Write(.iApp3.ToString & vbCrLf)
            sw.Write(.iApp4.ToString & vbCrLf)
            If .iApp4 = 5 Then
                sw.Write(QtL(StripCRLF(.sSplOther)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            ' When iApp2 is 1 or iApp4 is 4, precision, confidence and sample size are written as
            ' numbers, followed by three empty text records. Otherwise three zeros are written,
            ' followed by the critical error, alarm and attribute sample size texts. Both branches
            ' write six records.
            If .iApp2 = 1 Or .iApp4 = 4 Then
                sw.Write(.dPrec.ToString & vbCrLf)
                sw.Write(.dConf.ToString & vbCrLf)
                sw.Write(.lSmpSize.ToString & vbCrLf)
                sw.Write(QtL(String.Empty))
                sw.Write(QtL(String.Empty))
                sw.Write(QtL(String.Empty))
            Else
                sw.Write("0" & vbCrLf)
                sw.Write("0" & vbCrLf)
                sw.Write("0" & vbCrLf)
                sw.Write(QtL(StripCRLF(.sCritError)))
                If .iApp4 = 2 Or .iApp4 = 3 Then
                    sw.Write(QtL(StripCRLF(.sAlarm)))
                Else
                    sw.Write(QtL(String.Empty))
                End If
                sw.Write(QtL(StripCRLF(.sAttribSmpSize)))
            End If
            sw.Write(.iSel1.ToString & vbCrLf)
            sw.Write(.iSel2.ToString & vbCrLf)
            sw.Write(.iSel3.ToString & vbCrLf)
            ' The selection texts follow the same rule: sTool only for iSel2 2, sRandomize for
            ' iSel3 2 or 3, and sManualSel for iSel1 2. Any other case writes an empty record.
            If .iSel2 = 2 Then
                sw.Write(QtL(StripCRLF(.sTool)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            If .iSel3 = 2 Or .iSel3 = 3 Then
                sw.Write(QtL(StripCRLF(.sRandomize)))
            Else
                sw.Write(QtL(String.Empty))
            End If

            If .iSel1 = 2 Then
                sw.Write(QtL(StripCRLF(.sManualSel)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            sw.Write(.iEval1.ToString & vbCrLf)
            sw.Write(.iEval2.ToString & vbCrLf)

            ' The evaluation texts are written only for iEval2 5 and iEval1 2 respectively, and an
            ' empty record otherwise.
            If .iEval2 = 5 Then
                sw.Write(QtL(StripCRLF(.sEvalTool)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            If .iEval1 = 2 Then
                sw.Write(QtL(StripCRLF(.sManualEval)))
            Else
                sw.Write(QtL(String.Empty))
            End If
            ' The seed is written without quotes, and the reader keeps it as is when it is
            ' numeric.
            sw.Write(.sSeed & vbCrLf)
            ' TextWriter.Write(Object) writes sw.ToString(), which is the text gathered in sb; the
            ' builder is cleared afterwards.
            OutputFile.Write(sw)
            sb.Clear()
        End With
    End Sub
#End Region

#Region "Add Doc to list"
    ''' <summary>
    ''' Records a Word document in DList by name, with its Saved state in bClose. The first empty
    ''' slot takes it. If an entry with the same name is found first, nothing changes; names are
    ''' compared without case, with the document's name trimmed. Otherwise the array grows by one
    ''' through the ByRef argument.
    ''' </summary>
    Friend Sub AddWordDocsToList(ByVal Doc As Word.Document, ByRef DList() As FLST)
        Try
            Dim iArr As Integer = 0
            If DList.Length > 0 Then
                For iArr = 0 To DList.Length - 1
                    If DList(iArr).sFile = Nothing Then
                        DList(iArr).sFile = Doc.Name
                        DList(iArr).bClose = Doc.Saved
                        Exit Sub
                    ElseIf Doc.Name.Trim.ToLower = DList(iArr).sFile.ToLower Then
                        Exit Sub
                    End If
                Next
            End If
            iArr = DList.Length
            ReDim Preserve DList(iArr)
            DList(iArr).sFile = Doc.Name
            DList(iArr).bClose = Doc.Saved
            Exit Sub
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "AddWorkBookToList"
            Display_Error(sMsg, nErrNum, scaller)
        End Try
    End Sub
    ''' <summary>
    ''' Word counts as running when any process named WinWord exists. Errors are shown and give
    ''' False.
    ''' </summary>
    Friend Function bWordRunning() As Boolean
        Try

            Return Process.GetProcessesByName("WinWord").GetLength(0) > 0
        Catch ex As Exception
            Display_Error(Err.Description, Err.Number, "bWordRunning")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Makes MyWord usable. With Word running and MyWord empty, it attaches to the running
    ''' instance, or creates a new one if attaching fails; without Word running it always creates
    ''' one. NewInstance becomes True whenever MyWord was obtained in this call, attached or
    ''' created, and stays False when Word was running and MyWord was already set. It returns
    ''' whether MyWord is set, also after an error.
    ''' </summary>
    Friend Function bWordObjOK(Optional ByRef NewInstance As Boolean = False) As Boolean
        Try
            NewInstance = False
            If bWordRunning() Then
                'Word is running.
                If IsNothing(MyWord) Then
                    'Word is running and MyWord is nothing.
                    Try
                        ' A COMException from GetActiveObject is ignored so that the check below
                        ' can create an instance instead.
                        MyWord = CType(Marshal.GetActiveObject("Word.Application"), Word.Application)
                    Catch ex As COMException
                    End Try
                    If IsNothing(MyWord) Then
                        'Word is running, but MyWord was not obtained. Create MyWord.
                        MyWord = New Word.Application
                    End If
                    NewInstance = True
                End If
            Else
                'Not running. Create Myword.
                MyWord = New Word.Application
                NewInstance = True
            End If
            If IsNothing(MyWord) Then
                Dim sCap As String = "Word could not be opened."
                Display_Dialog(sCap, " ", "/O")
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Dim sMsg As String = ex.Message
            Dim nErrNum As Integer = Err.Number
            Dim scaller As Object = "bWordObjOK"
            Display_Error(sMsg, nErrNum, scaller)
            Return Not IsNothing(MyWord)
        End Try
    End Function
    ''' <summary>
    ''' As ExcelCleanUp for Word: closes each document in WordFilesAdded that Word reports as saved
    ''' and quits Word when no document remains open. MyWord is always dropped, and any failure is
    ''' ignored.
    ''' </summary>
    Friend Sub WordCleanUp()
        Try
            ' There is nothing to close when no document was recorded. Without MyWord, the routine
            ' attaches to a running Word, or stops when Word is not running.
            If WordFilesAdded Is Nothing Then Exit Sub
            If IsNothing(MyWord) Then
                If Not bWordRunning() Then Exit Sub
                MyWord = CType(Marshal.GetActiveObject("Word.Application"), Word.Application)
            End If
            For ix As Integer = 0 To WordFilesAdded.Length - 1
                ' Exit For leaves the walk through MyWord.Documents as soon as Close removes a
                ' document from it, and moves on to the next recorded name.
                For Each Doc As Word.Document In MyWord.Documents
                    If Doc.Name = WordFilesAdded(ix).sFile AndAlso Doc.Saved Then
                        Doc.Close()
                        Exit For
                    End If
                Next
            Next
            ' Word is quit only when no document at all is left open, so documents outside the
            ' list keep Word running.
            If MyWord.Documents.Count = 0 Then MyWord.Quit()
        Catch
        Finally
            ' The reference is dropped even after an error, so the next bWordObjOK call obtains
            ' Word again.
            MyWord = Nothing
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Pushes the page being left, its title and its default worksheet name; ShowTab pops them (the
    ''' evaluator's and the selector's pages).
    ''' </summary>
    Friend Sub ToTopOfTabStack(ByVal CurrentTab As Integer, ByRef TabTitle As String, ByVal WSDefaultName As String)
        ' ReturnTab(0).Indx holds the stack depth, and entries from 1 upward hold the pushed
        ' pages. Example: at depth 0 the page goes into entry 1 and the depth becomes 1. ReturnTab
        ' must be large enough for the deepest push.
        ReturnTab(0).Indx += 1
        With ReturnTab(ReturnTab(0).Indx)
            .Indx = CurrentTab
            .Title = TabTitle
            .DefaultWSname = WSDefaultName
        End With
    End Sub

    ''' <summary>
    ''' Assigning Nothing resets every SPlan field to its default. The stand-alone plan file name is
    ''' cleared only when asked.
    ''' </summary>
    Friend Sub ClearSplan(Optional ClearFileName As Boolean = False)
        SPlan = Nothing
        If ClearFileName Then SplanFile_StandAlone = String.Empty
    End Sub
    ''' <summary>
    ''' Holds the references to the program's forms in one module-level value. FormLoadedOK is the
    ''' flag Initiate_App_Form reads right after creating a form, to decide between showing it and
    ''' closing it.
    ''' </summary>
    Friend Structure EZQform
        Dim Main As Main_form
        Dim InitOpen As InitOpen_form
        Dim DialogMsg As Dialog_form
        Dim ProcessMsg As ProcessMsg_form
        Dim XL_RangeMsg As Msg_form_SetRange
        Dim XLRouter As XLRouter_form
        Dim Selection_Amounts As SampleSelector_Amounts_form
        Dim Evaluation_Amounts As SampleEvaluator_Amounts_form
        Dim Sampling_Attributes As Sampling_Attributes_form
        Dim SampleSizer_Amounts As SampleSizer_Amounts_form
        Dim Universe_Listing As UniverseListing_form
        Dim SamplePlan As SamplePlan_form
        Dim AppForm As Windows.Forms.Form
        Dim GetImportFile As FileImport_form
        Dim GetMultipleFiles As MultipleFiles_form

        Dim FormLoadedOK As Boolean

    End Structure

    ''' <summary>
    ''' Type takes the ImportFileType constants. RecordLength is the line length for fixed files,
    ''' and for delimited ones it is the sum of the widest fields, the same as PsuedoRecordLength.
    ''' </summary>
    Friend Structure ImportFileSpecs
        Dim Path As String
        Dim Type As Integer
        Dim TextFieldDelimiter As String
        Dim RecordCount As Long
        Dim RecordLength As Integer
        Dim PsuedoRecordLength As Integer
        Dim FirstRowIsHeadings As Boolean
        Dim IgnoreHiddenRecords As Boolean
    End Structure

    Friend Structure Item_Sample_Results
        Dim QAmt As Double
        Dim RvAmt As Double
        Dim FileIndex As Integer
    End Structure

    Friend Structure Projections_By_Stratum
        Dim QDiff As Double         'Projection error (difference): no review of sample items
        Dim QRatio As Double        'Projection error (ratio): no review of sample items
        Dim QDus As Double          'Total amounts for replaced sample items
        Dim SE_QDiff As Double      'Standard error for QDiff
        Dim SE_QRatio As Double     'Standard error for QRatio
        Dim DgFdm_Diff As Double    'Degrees of freedom for difference projection
        Dim DgFdm_Ratio As Double   'Degrees of freedom for ratio projection
        Dim Cnf_Side As Integer     'Confidence used for handling issues when 100% confidence was calculated
        Dim Cnf As Single           'Confidence used for calculations

        Dim Prc_QDiff As Double     'Proportional projection error (difference): no review of sample items
        Dim Prc_QRatio As Double    'Proportional projection error (ratio): no review of sample items
        Dim Prc_QDus As Double      'Proportionally allocated total amounts for replaced sample items
        Dim UL_QDiff As Double      'Precision upper limit for difference projection
        Dim LL_QDiff As Double      'Precision lower limit for difference projection
        Dim UL_QRatio As Double     'Precision upper limit for ratio projection
        Dim LL_QRatio As Double     'Precision lower limit for ratio projection
        Dim UL_QDus As Double
        Dim LL_QDus As Double
    End Structure
    Friend Structure RanRange
        Dim Range As Double
        Dim LowEnd As Double
    End Structure

    ''' <summary>
    ''' Plan fields held in memory. The order in the file is set by SPlan_WriteSettingsToFile and
    ''' SPlan_ReadSettingsFromFile, not by the order declared here.
    ''' </summary>
    Friend Structure SampPlan
        Dim sAssmtNo As String
        Dim sAssmtDesc As String
        Dim iSamplTest As Integer
        Dim sObjective As String
        Dim sError As String
        Dim sSampUnit As String
        Dim sScope As String
        Dim dQty As Double
        Dim dAmt As Double
        Dim sFrameDesc As String
        Dim iFrameRec As Integer
        Dim sFrameRec1 As String
        Dim sFrameRec2 As String
        Dim iApp2 As Integer
        Dim iApp1 As Integer
        Dim iApp3 As Integer
        Dim iApp4 As Integer
        Dim sSplOther As String
        Dim sSeed As String
        Dim iSel1 As Integer
        Dim iSel2 As Integer
        Dim iSel3 As Integer
        Dim sTool As String
        Dim sRandomize As String
        Dim sManualSel As String
        Dim iEval1 As Integer
        Dim iEval2 As Integer
        Dim sManualEval As String
        Dim sEvalTool As String
        Dim dPrec As Double
        Dim dConf As Double
        Dim lSmpSize As Integer
        Dim sCritError As String
        Dim sAttribSmpSize As String
        Dim sAlarm As String

    End Structure


    Friend Structure Sampling_App_Inf
        'Boolean variables are used for sampling specifications and error checking, since each type of sampler must be handled slightly differently.
        Dim bMultiFile As Boolean 'whether file multi-imports to be done (from the MultipleFiles screen)
        Dim bDUSsngl As Boolean 'is This a single DUS sample item type?
        Dim bDUSmult As Boolean 'is This a multiple DUS sample item type?
        Dim bPusOnly As Boolean 'is This a physical unit And NOT dollar unit sample item type?
        Dim bMixed As Boolean 'Does the data contain both physical unit and DUS stratified samples?
        Dim sPlanFile As String 'The full path to the sampling plan file
        ''' <summary>
        ''' Ids used in this module: 0 for the sizer form, 1 and 10 to 12 for the attributes form, 2
        ''' and 3 for the selector, 4 to 6 for the evaluator (6 for mixed or multiple files), and 20
        ''' for a stand-alone plan.
        ''' </summary>
        Dim AppId As Integer 'sampling application id nbr
        Dim SampleSize_Recommended As Integer 'Recommended SampleSize
        Dim SampleSize As Integer 'PU sample size or number of variable selection items
        Dim NumberOfStrata As Integer 'number of strata
        Dim HiDollarStratumItems As Long 'number of items in the above-threshold stratum
        Dim HiDollarStratumAmt As Double 'absolute value of total amount of the above-threshold stratum
        Dim HiDollarStratumNet As Double 'net total amount of the above-threshold stratum
        Dim SamplingUniverseItems As Long 'number of items in the sample period universe
        Dim SamplingUniverseAmt As Double 'total amount of the sample period universe
        Dim RandomStart As Integer
        Dim SamplingThresholdAmt As Double 'sampling interval (dollars)
        Dim FirstDollarHit As Double ' beginning dollar value of the above-threshold item(s)
        ''' <summary>
        ''' Set by bIsEzqSamplingFile from iDataFormat to 1, 2 or 3.
        ''' </summary>
        Dim FileDataFormat As Integer 'The ezq file data record format/version
        Dim DecimalPlaces As Integer 'The number of decimal places in the original data
        Dim IsNewApp As Boolean 'whether an app is being selected for the first time

    End Structure

    Friend Structure Strat
        'Holds data: either from the sample data file directly or working data based on what user has done during the application
        Dim bDus As Boolean
        Dim SelType As String 'abreviated identifier of the item selection strata
        'Universe and stratified information
        Dim MinValue As Double 'Stratum lower bound
        Dim MaxValue As Double 'Stratum upper bound
        Dim TotAmount_Abs As Double 'Absolute total for the entire strata
        Dim TotAmount_Net As Double 'Net or actual total for the entire strata
        Dim Items As Long 'Total number of items in strata
        Dim ReviewItems As Integer 'Number of items to review
        'Revised sample data
        Dim FileIndex As Integer
        Dim QAmt As Double
        Dim RvAmt As Double
        Dim NetRvAmt As Double
        'Sample projections
        Dim QAvg As Single 'Average of the Q/R (average of Q/R)
        Dim QRatio As Single 'Ratio of total QAmt to RvAmt)
        Dim SD_QAvg As Single 'Standard deviation of the average of Q/R
        Dim SD_QRatio As Single 'Standard deviation of the Ratio
        Dim SE_QAvg As Single 'Standard error of the average of Q/R
        Dim SE_QRatio As Single 'Standard error of the Ratio
        Dim QRatios As Single 'Total of all Q/R
        Dim SqQRatios As Single 'Total of all Q/R squared
        Dim AvgQRatio As Single
        Dim NonZQRatios As Long 'Number of Q/R's used

    End Structure

    Friend Structure UnivInfo 'Structure universe
        'Number of decimal places being used
        Dim DP_Amt As Integer
        'Amounts
        Dim AbsoluteAmounts_Total As Double
        Dim PositiveAmounts_Total As Double
        Dim NegativeAmounts_Total As Double
        Dim NetAmounts_Total As Double
        'Records
        Dim Items_Number As Long
        Dim PositiveItems_Number As Long
        Dim NegativeItems_Number As Long
        Dim ZeroItems_Number As Long
        Dim Frame_TitleRecords_Number As Long
        Dim Frame_Records_Number As Long
        Dim Frame_Records_NumberRejected As Long
        Dim SortedAsRead As Boolean
        Dim Sorted As Boolean
        'Excluded records
        Dim Excluded_HiddenRecords_Number As Long
        Dim Excluded_HiddenRecords_NetAmounts_Total As Double
        Dim Excluded_HiddenRecords_AbsoluteAmounts_Total As Double


    End Structure
    Friend Structure VarSz
        Dim HiOpt As Integer 'Sizer option for setting up the high dollar stratum
        Dim GuessErr As Boolean 'Flag denoting user-guessed error rate used
        Dim UnvErrRateGuess As Single

        'These variables store previous settings, when reevaluating
        Dim UnvItemsPrev As Integer
        Dim UnvAmtPrev As Double
        Dim SmpSizePrev As Integer
        Dim PrecPrev As Double
        Dim ConfPrev As Single

        'PUS Settings
        Dim UnvItems As Integer 'Number of items in Universe
        Dim UnvAmt As Double 'Universe amount
        Dim UnvAmtPerSampleItem As Double 'Ratio of UnvAmt to the physical sample size
        Dim PrecThresh As Double 'Sampling interval (dollars)
        Dim Conf As Single 'Confidence
        Dim SmpSize As Integer 'Sample size
        Dim DP_Amt As Integer
        'High dollar stratum settings
        Dim HiDlrNum As Integer 'Number of high dollar items (user option)
        Dim HiDlrAmt As Double 'Dollar amount of the high dollar items (user option)
        Dim HiDlrNet As Double 'Dollar amount of the high dollar items (user option)
        Dim HiDlrThresh As Double 'Sampling threshold that establishes a separate 100% stratum
    End Structure
End Module
