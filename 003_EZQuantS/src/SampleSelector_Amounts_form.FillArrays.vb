Imports io = System.IO

Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

    'Procedures:
    'bFill_Array_Access
    'bFill_Array_Text

#Region "bFill_Array_Access"
    Friend Function bFill_Array_Access() As Boolean
        If NeedToReadFile = False Then Return True 'Data read previously
        Dim PRGWait As New ProcessMsg_form

        Try
            'Check Expected Input file (header, etc.) ---------------------
            If bCheckFields_GetColTitles() = False Then Return False

            Dim RecordSetString As String = "Select "
            For i As Integer = 1 To Field.Length - 1
                RecordSetString = RecordSetString + "[" + Field(i).sFldName & "],"
            Next
            RecordSetString = RecordSetString + "[" & Field(0).sFldName & "] From [" & ComboBox_Tables_Queries.SelectedItem & "];"
            Access.RecordSetString = RecordSetString
            Access.RecordSet = Access.DataBase.OpenRecordset(Access.RecordSetString, Microsoft.Office.Interop.Access.Dao.RecordsetTypeEnum.dbOpenDynaset, Microsoft.Office.Interop.Access.Dao.RecordsetOptionEnum.dbReadOnly)

            If Access.RecordSet.BOF And Access.RecordSet.EOF Then
                Universe.Frame_Records_Number = 0
                Dim ErrorMsg As String = "The table " & ComboBox_Tables_Queries.SelectedItem & " is empty."
                Dim sHelp As String = "/O"
                Dim sTitle As String = ""
                EZQ_Common.Display_Dialog(ErrorMsg, sHelp, sTitle)
                Return False
            End If

            'Locate the fields in the access table
            For i As Integer = 0 To Field.Length - 1
                For j As Integer = 0 To Access.RecordSet.Fields.Count - 1
                    If Access.RecordSet.Fields(j).Name = Field(i).sFldName Then
                        'Once in a great while, an Access file ends up with one or more extra fields with null
                        'values at the end (columns added accidently during its creation?)
                        Field(i).iFldAcc = j
                        Exit For
                    End If
                Next
            Next

            If Universe.Frame_Records_Number <= 0 Then
                Dim RecMax As Int64

                'We must know how big the file is so that we can determine the reading increment

                EZQforms.Main.Cursor = Cursors.WaitCursor
                RecMax = 100000 ' Stop counting after this many records (in case there are several million)
                Access.RecordSet.Move(RecMax)
                If Access.RecordSet.RecordCount > RecMax Then
                    Dim RecStart As Int64
                    RecStart = RecMax
                    RecMax = RecMax \ 5 '25 in total
                    PRGWait.lblMsg.Text = "Determining Table Size." + vbCrLf + "Please wait."
                    PRGWait.btnCancel.Visible = True
                    PRGWait.prgMsg.Visible = True
                    PRGWait.prgMsg.Minimum = 0
                    PRGWait.prgMsg.Maximum = 25
                    PRGWait.prgMsg.Step = 1
                    Me.Cursor = Cursors.Default
                    Application.DoEvents()
                    PRGWait.Visible = True
                    Me.Enabled = False
                    Application.DoEvents()
                    Do
                        RecStart = RecStart + RecMax
                        Application.DoEvents()
                        With PRGWait.prgMsg
                            If .Value = .Maximum Then .Value = .Minimum
                            .PerformStep()
                        End With
                        If PRGWait.Cancelled Then Return False
                        Access.RecordSet.Move(RecMax)
                    Loop While Access.RecordSet.RecordCount > RecStart
                End If
                Access.RecordSet.MoveLast()

                ImportFile.RecordCount = Access.RecordSet.RecordCount
                Universe.Frame_Records_Number = Access.RecordSet.RecordCount
                Me.Cursor = Cursors.Default
            End If

            'We read in only the amounts 
            PRGWait.prgMsg.Minimum = 0
            PRGWait.prgMsg.Maximum = 100
            PRGWait.prgMsg.Step = 1
            PRGWait.prgMsg.Value = 0

            Dim Increment As Long = Universe.Frame_Records_Number \ PRGWait.prgMsg.Maximum
            Dim bDisplayProgressbar As Boolean = Increment > 100
            Dim CheckProgressCount As Int64 = 0
            'Set up baseform - in case a cancel occurs
            If bDisplayProgressbar Then
                PRGWait.lblMsg.Text = "Reading Access file (amount field)" + vbCrLf + "Please wait."
                PRGWait.prgMsg.Visible = True
                PRGWait.btnCancel.Visible = True
                Application.DoEvents()
                PRGWait.Visible = True
                Me.Enabled = False
                Application.DoEvents()
            End If

            'Need to dump the file into an array
            ReDim InRecord(0 To Universe.Frame_Records_Number - 1)
            Dim Rec_Count As Int64 = 0
            Dim CountingOK As Boolean = True
            Dim RecID As Int64 = 0
            Dim RejectedRecs As Int64 = 0
            Universe.SortedAsRead = True
            Universe.Sorted = False

            Access.RecordSet.MoveFirst()

            Do While CountingOK = True And Access.RecordSet.EOF = False
                RecID = RecID + 1
                'Amount Associated with SamplingID  
                If Not IsDBNull(Access.RecordSet.Fields(Field(0).iFldAcc).Value) Then
                    Rec_Count = Rec_Count + 1
                    InRecord(Rec_Count - 1).Amt = Access.RecordSet.Fields(Field(0).iFldAcc).Value
                    InRecord(Rec_Count - 1).RecID = RecID
                    'Test for sorted status 
                    If Universe.SortedAsRead Then 'Remains true if sorted
                        If Rec_Count > 1 Then
                            'Check for ties sorted by sample ID (compared as absolute values)
                            Universe.SortedAsRead = Math.Abs(InRecord(Rec_Count - 1).Amt) <= Math.Abs(InRecord(Rec_Count - 2).Amt)
                        End If
                    End If
                Else
                    RejectedRecs = RejectedRecs + 1
                End If

                If bDisplayProgressbar Then
                    CheckProgressCount = CheckProgressCount + 1
                    If CheckProgressCount > Increment Then
                        Application.DoEvents()
                        PRGWait.prgMsg.PerformStep()
                        CheckProgressCount = 1
                    End If
                    CountingOK = Not PRGWait.Cancelled
                End If
                Access.RecordSet.MoveNext()
            Loop
            If CountingOK Then
                'Tally of Universe
                Universe.Items_Number = Rec_Count
                Universe.Frame_Records_NumberRejected = RejectedRecs
                'Reduce Array InRecord size to compensate.
                If Rec_Count < InRecord.Length Then
                    ReDim Preserve InRecord(0 To Rec_Count - 1)
                    'Warning Message for rejected Null records (if any):
                    If RejectedRecs > 0 Then
                        PRGWait.Close()
                        Dim ErrorMsg As String = "Null values were encountered in the amount field for " & RejectedRecs.ToString() & " records." + vbCrLf + "The records were ignored"
                        Dim sHelp As String = "/O"
                        Dim sTitle As String = ""
                        EZQ_Common.Display_Dialog(ErrorMsg, sHelp, sTitle)
                    End If
                End If

                TallyUniverse()
                NeedToReadFile = False
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Dim ErrorMsg As String = ex.Message
            EZQ_Common.Display_Error(ErrorMsg, Err.Number, "bFill_Array_Access")
            Return False
        Finally
            'Enable main Form list and MF menu and choices
            PRGWait.Close()
            Me.Enabled = True
            EZQforms.Main.Cursor = Cursors.Default
            If Access.RecordSet IsNot Nothing Then Access.RecordSet.Close()
        End Try

    End Function

#End Region ' bFill_Array_Access

#Region "bFill_Array_Text"
    Public Function bFill_Array_Text() As Boolean
        If NeedToReadFile = False Then Return True 'Data read previously
        Dim PRGWait As New ProcessMsg_form

        Try
            'Check Expected Input file (header, etc.) ---------------------
            If bCheckFields_GetColTitles() = False Then Return False

            PRGWait.prgMsg.Minimum = 0
            PRGWait.prgMsg.Maximum = 100
            PRGWait.prgMsg.Step = 1

            Dim Increment As Long = Universe.Frame_Records_Number \ PRGWait.prgMsg.Maximum
            Dim bDisplayProgressbar As Boolean = Increment > 10
            Dim CheckProgressCount As Int64 = 0
            'Set up baseform - in case a cancel occurs
            If bDisplayProgressbar Then
                PRGWait.lblMsg.Text = "Reading Text file (amount field)" + vbCrLf + "Please wait."
                PRGWait.prgMsg.Visible = True
                PRGWait.btnCancel.Visible = True
                Application.DoEvents()
                PRGWait.Visible = True
                Me.Enabled = False
                Application.DoEvents()
            End If


            'Need to dump the file into an array
            Dim Rec_Count As Int64 = 0
            Dim CountingOK As Boolean = True
            Dim Amt As String
            Dim RecID As Int64 = 0 'Record Identifier for location of record in sequential access file
            'Initializations
            With Universe
                .Frame_Records_Number = ImportFile.RecordCount
                .Frame_Records_NumberRejected = 0 'Used only for recording amounts for import from txt
                .Frame_TitleRecords_Number = 0
                'Subtract title rows if applicable
                If ImportFile.FirstRowIsHeadings = True Then ' Decrement the number of records and count the number of title rows
                    .Frame_Records_Number -= 1
                    .Frame_TitleRecords_Number += 1
                    RecID += 1
                End If
            End With
            ReDim InRecord(0 To Universe.Frame_Records_Number - 1)
            Universe.SortedAsRead = True
            Universe.Sorted = False
            If RecID = 0 Then

                'Checking the First Data row for nonnumeric data
                If ImportFile.Type = 3 Then
                    'Access to text file: header lines already deleted 1 line now = first data row.
                    Amt = ReadBytes(FS, 0, Field(0).Start - 1, Field(0).Stopp - 1)
                Else
                    'Reading the first data row. No need to count commas (if any)
                    Amt = ReadBytes(FS, 0, 0, -1)
                    'Create temp substitutes in case data contains comma within the data for a field within the quotes.
                    Module1.RemoveImbeddedCommas(Amt)
                    'Break the data into field array
                    Dim TempString() As String = Amt.Split(ImportFile.TextFieldDelimiter)
                    'Equate it to the amount field only
                    Amt = TempString(Field(0).iFld)
                End If
                If Not IsNumeric(Amt) Then
                    Dim ErrorMsg As String = "Non-numeric data is in the amount field of the first record: '" + Amt & "'" + vbCrLf + vbLf + "Press Cancel to go back and set the first data row as column headings" + vbCrLf + "or press OK to continue."
                    Dim sHelp As String = " "
                    Dim sTitle As String = "/O/c"
                    If EZQ_Common.Display_Dialog(ErrorMsg, sHelp, sTitle) = DialogResult.Cancel Then Return False
                    ErrorMsg = String.Empty
                End If
            End If
            Do While RecID < Universe.Frame_Records_Number + Universe.Frame_TitleRecords_Number And CountingOK
                RecID = RecID + 1
                If ImportFile.Type = 3 Then
                    Amt = ReadBytes(FS, RecID - 1, Field(0).Start - 1, Field(0).Stopp - 1)
                Else
                    Amt = ReadBytes(FS, RecID - 1, 0, -1)
                    'Create temp substitutes in case data contains comma within the data for a field within the quotes.
                    Module1.RemoveImbeddedCommas(Amt)
                    'Break the data into field array
                    Dim TempString() As String = Amt.Split(ImportFile.TextFieldDelimiter)
                    'Equate it to the amount field only
                    Try
                        Amt = TempString(Field(0).iFld)
                    Catch ie As IndexOutOfRangeException
                        Continue Do 'To next row/record
                    Catch
                        Throw  'Go the exception handler
                    End Try
                End If

                Amt = Amt.Trim(Chr(34))
                If IsNumeric(Amt) Then
                    Rec_Count = Rec_Count + 1
                    'Amount Associated with RecID 
                    InRecord(Rec_Count - 1).Amt = CDbl(Amt)
                    InRecord(Rec_Count - 1).RecID = RecID
                    'Test for sorted status 
                    If Universe.SortedAsRead Then 'Remains true if sorted
                        If Rec_Count > 1 Then
                            'Check for ties sorted by sample ID
                            Universe.SortedAsRead = Math.Abs(InRecord(Rec_Count - 1).Amt) <= Math.Abs(InRecord(Rec_Count - 2).Amt)
                        End If
                    End If
                Else
                    Universe.Frame_Records_NumberRejected += 1
                End If

                'upDate TitlePrgMsg InProgress Signal
                If bDisplayProgressbar Then
                    CheckProgressCount += 1
                    If CheckProgressCount > Increment Then
                        Application.DoEvents()
                        PRGWait.prgMsg.PerformStep()
                        CheckProgressCount = 1
                    End If
                    CountingOK = Not PRGWait.Cancelled
                End If
            Loop

            If CountingOK Then
                'Total in Universe
                Universe.Items_Number = Rec_Count
                'Reduce Array InRecord size to compensate.
                If Rec_Count < InRecord.Length Then
                    ReDim Preserve InRecord(0 To Rec_Count - 1)
                    'Warning Message for rejected Null records (if any):
                    If Universe.Frame_Records_NumberRejected > 0 Then
                        PRGWait.Close()
                        Dim ErrorMsg As String = "Non-numeric values were encountered in the amount field for " & Universe.Frame_Records_NumberRejected.ToString() & " record(s)." + vbCrLf + "The records were ignored"
                        Dim sHelp As String = " "
                        Dim sTitle As String = "/O"
                        EZQ_Common.Display_Dialog(ErrorMsg, sHelp, sTitle)
                    End If
                End If

                TallyUniverse()
                NeedToReadFile = False
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Dim ErrorMsg As String = ex.Message()
            EZQ_Common.Display_Error(ErrorMsg, Err.Number, "bFill_Array_Text")
            Return False
        Finally
            'Enable main Form list and MF menu and choices
            PRGWait.Close()
            Me.Enabled = True

        End Try

    End Function

#End Region ' bFill_Array_Text

End Class
