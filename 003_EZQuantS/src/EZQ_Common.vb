' Shared helpers for the EZ-Quant MDI application: module-level state (current file, recent-file
' list, Excel print target, disabled-form stack, registered context-menu spread), numeric text
' parsing and keystroke filters for text boxes, a generic button dialog and error reporter,
' FarPoint Spread sizing and styling with undoable row actions, Excel automation, and Student t
' and F distribution routines. Many routines catch their own exceptions and pass the message,
' Err.Number and their own name to Display_Error, which builds the text and shows it through
' Display_Dialog. For Excel output, bExcelObjOK gets or starts MyExcel, bPrepare_XLRouter_form
' fills the router form, GetXLBookAndSheetNames_OK stores the choice in sWBPrintToXL and
' sWSPrintToXL, GetTargetWorksheet turns that choice into a real sheet, and ExcelCleanUp closes
' what was added. LoadMainForm must run before the file routines because it allocates sEZQFile,
' which the file dialogs and the history code write to.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports EZQuantS.EZQ_Common.EZQ_Font
Imports EZQuantS.EZQ_Common.EZQ_Color
Imports FarPoint.Win.Spread.UndoRedo
Imports Microsoft.Office.Interop
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Threading
Imports System.IO
Imports FarPoint.Win.Spread.Model

Module EZQ_Common

    ''' <summary>
    ''' Holds the current file path in element 0. The array has no elements until LoadMainForm runs
    ''' ReDim sEZQFile(0), so bGet_EZQFile, AddFileToHistory and the file selection handlers depend
    ''' on that call having happened first.
    ''' </summary>
    Friend sEZQFile() As String
    ''' <summary>
    ''' Sample-plan file chosen through bGet_EZQFile with type "spl"; that type writes here instead
    ''' of sEZQFile(0), and an Open request clears both names before the dialog is shown.
    ''' </summary>
    Friend SplanFile_StandAlone As String
    ''' <summary>
    ''' Returned unchanged by both bEnablePrint and bEnablePrintXL, so whatever code sets this flag
    ''' decides both menu states at once.
    ''' </summary>
    Friend EnablePrintToXL As Boolean

    Public Declare Auto Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    Public Declare Auto Function BringWindowToTop Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
    Public Declare Auto Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As IntPtr, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Long
    'The following function returns the hWnd of the first form with the specified name
    Public Declare Auto Function FindWindow Lib "user32" (ByVal ClassName As String, ByVal WindowName As String) As IntPtr

    ' this portion can be used to simulate a mouse click
    Private Declare Sub mouse_event Lib "user32.dll" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As IntPtr)

    ''' <summary>
    ''' Integer colour constants for places that want a packed integer value rather than a
    ''' System.Drawing.Color; the Color-typed palette is EZQ_Color at the end of the module.
    ''' </summary>
    Friend Const LtGray As Integer = &HC0C0C0          ' It is light gray color used to highlight Heading Color
    Friend Const DkGray As Integer = &H808080
    Friend Const DkBlue As Integer = &H800000
    Friend Const Black As Long = 0
    Friend Const MedBlue As Integer = &HC00000
    Friend Const Red As Long = &HC0
    Friend Const White As Integer = &HFFFFFF
    Friend Const LtBlue As Integer = &HC0C000
    Friend Const SpdClrInputBackGrd As Integer = &H8080FF
    Friend Const OffWhite As Integer = &HFBFBFB
    Friend Const DkRed As Integer = &H80
    Friend Const PaleGreen As Integer = &HFAFBF4
    Friend Const PaleYellow As Integer = &HEFF9FA
    Friend Const PaleBlue As Integer = &HFCF8F3
    Friend Const PaleBlueGray As Integer = &HEFEBE7
    Friend Const PaleGray As Integer = &HECECEC
    Friend Const Green As Integer = &H8000

    ' these variables apply to Microsoft Excel printing options:
    Friend sOldVal As String

    ''' <summary>
    ''' Set by GetXLBookAndSheetNames_OK, read by bPrepare_XLRouter_form to preselect the last
    ''' target and by GetTargetWorksheet; a name that matches no open workbook, scNewWB included,
    ''' sends GetTargetWorksheet to GetNewWorkbook.
    ''' </summary>
    Friend sWBPrintToXL As String   'workbook to print to in Excel, could be scNewWB, a workbook name,
    ''' <summary>
    ''' Stays equal to scNewWS until GetTargetWorksheet replaces it with the name Excel gave the
    ''' sheet it added.
    ''' </summary>
    Friend sWSPrintToXL As String   'worksheet name, could be scNewWS

    ' these "predefined" strings are used to set variables for Excel printing options:
    Friend Const scNewWB As String = "(new workbook)"
    ''' <summary>
    ''' Sentinel captions placed first in the router's workbook and worksheet lists; code compares
    ''' list, label and text values against these exact strings, so their wording is part of those
    ''' comparisons.
    ''' </summary>
    Friend Const scNewWS As String = "(new worksheet)"

    ''' <summary>
    ''' XLRouter_lblWrkBk_0_TextChanged_Handler appends 2, 3, and so on to this base until the name
    ''' is free in the chosen workbook; ShowTab overwrites it from a popped ReturnTab entry.
    ''' </summary>
    Friend sNewWSname As String     'If default selection is "new worksheet", sNewWSname holds default value

    Friend bFormLoadOK As Boolean

    ''' <summary>
    ''' Single Excel automation object shared by every Excel routine here; bExcelObjOK attaches to
    ''' or creates it, and ExcelCleanUp sets it back to Nothing in its Finally block.
    ''' </summary>
    Friend WithEvents MyExcel As Microsoft.Office.Interop.Excel.Application

    ''' <summary>
    ''' Declared with upper bound -1, which makes a zero-length array, so the first
    ''' AddWorkBookToList call appends at index 0; ExcelCleanUp walks this list to close the
    ''' workbooks it names.
    ''' </summary>
    Friend ExcelFilesAdded(-1) As FLST
    ''' <summary>
    ''' GrfHost.sWkBk names a workbook that bPrepare_XLRouter_form leaves out of the list of print
    ''' targets.
    ''' </summary>
    Friend GrfHost As GrfNames
    Friend App_Gen_Inf As App_General_Information
    Friend ProcFlags As Flags
    Friend MainDimensions As MainDim
    ''' <summary>
    ''' The data spread registered for edit actions; while its Sheet is Nothing, the Edit menu
    ''' handlers act on the active control of the active MDI child instead.
    ''' </summary>
    Friend ContextMenuDataSpread As CtxMnu

    Friend AppDateTime As String = String.Empty
    ''' <summary>
    ''' Stack of disabled forms: slot 0 holds the count and slots 1 to 6 hold window handles, so at
    ''' most six forms can be on it.
    ''' </summary>
    Friend PredecessorFormHandles(6) As IntPtr
    ''' <summary>
    ''' ReturnTab(0).Indx counts the pending entries; ShowTab reads the entry at that index and pops
    ''' it.
    ''' </summary>
    Friend ReturnTab(10) As ReturnTab_struct
    ''' <summary>
    ''' Ten recent-file slots, index 0 being the current working file; AddFileToHistory reorders
    ''' them, ShowHistoryList shows the non-blank ones, and OnMainFormClose saves them as File1 to
    ''' File10.
    ''' </summary>
    Friend sFileList(9) As String
    ''' <summary>
    ''' When True, LoadMainForm appends " (Beta)" to the main form's caption.
    ''' </summary>
    Friend gbBeta As Boolean = False
    Friend gsAppVer As String = String.Empty
    Friend gsHelpFile As String = String.Empty

    ''' <summary>
    ''' Counts the characters after the first period of the trimmed text: IndexOf plus one is the
    ''' number of characters up to and including the period, and the length minus that is what
    ''' follows. For "12.345" the period is at 2, i becomes 3 and 6 - 3 = 3; with no period IndexOf
    ''' gives -1, i is 0 and 0 is returned.
    ''' </summary>
    Friend Function iDigits_RightOfDec(ByVal S As String) As Integer

        Dim i As Integer
        i = 0
        Try
            S = S.Trim()
            i = S.IndexOf(Char.Parse(".")) + 1
            If i > 0 Then
                i = S.Length - i
            End If
        Catch ex As Exception
            ' Locals are passed because Display_Error takes its arguments ByRef and writes the
            ' procedure name back; n is copied back to Err.Number afterwards so the number stays
            ' as it was when the exception was caught. Many Catch blocks in this module end with
            ' this same pattern under their own routine name.
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "iDigits_RightOfDec"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try
        Return (i)

    End Function

    ''' <summary>
    ''' Sum of the two counts below: "-12.5" gives 2 on the left plus 1 on the right, 3. Commas and
    ''' leading zeros count like digits, since both helpers only measure character positions.
    ''' </summary>
    Friend Function iSigDigits(ByVal S As String) As Integer

        Dim i As Integer
        i = 0
        Try
            S = S.Trim()
            i = iDigits_LeftOfDec(S) + iDigits_RightOfDec(S)
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "iSigDigits"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try
        Return (i)

    End Function

    ''' <summary>
    ''' Without a period the whole trimmed length counts, otherwise the characters before the
    ''' period; a leading minus sign is then taken off. "-12.5" has its period at 3, so i is 3, less
    ''' 1 for the sign, giving 2; "123" gives 3 and "1,234" gives 5.
    ''' </summary>
    Friend Function iDigits_LeftOfDec(ByVal S As String) As Integer

        Dim i As Integer
        i = 0
        Try
            S = S.Trim()
            i = S.IndexOf(Char.Parse(".")) + 1
            If i = 0 Then
                i = S.Length
            Else
                i = i - 1
            End If
            If S.StartsWith("-") Then i = i - 1
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "iDigits_LeftOfDec"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try
        Return (i)

    End Function

    ''' <summary>
    ''' Decimal.TryParse with no style argument accepts the current culture's group separators, so
    ''' text already formatted with commas still converts. Text that does not parse, empty or
    ''' Nothing included, returns 0 because Nothing converts to zero for a value type.
    ''' </summary>
    Friend Function StringToDecimal(ByVal S As String) As Decimal

        Dim num As Decimal
        If Decimal.TryParse(S, num) Then
            Return (num)
        Else
            Return (Nothing)
        End If

    End Function

    ''' <summary>
    ''' Same rule as StringToDecimal: 0 comes back both for "0" and for text that is not a number.
    ''' The ByRef argument is only read.
    ''' </summary>
    Friend Function StringToDouble(ByRef S As String) As Double

        Dim num As Double
        If Double.TryParse(S, num) Then
            Return (num)
        Else
            Return (Nothing)
        End If

    End Function

    Friend Function StringToSingle(ByRef S As String) As Single

        Dim num As Single
        If Single.TryParse(S, num) Then
            Return (num)
        Else
            Return (Nothing)
        End If

    End Function

    ''' <summary>
    ''' IsNumeric decides first, and CLng then rounds any fraction to the nearest even whole number,
    ''' so "2.5" becomes 2 and "3.5" becomes 4; non-numeric text returns 0. A value outside the Long
    ''' range makes CLng throw, and the exception reaches the caller.
    ''' </summary>
    Friend Function StringToLong(ByRef S As String) As Long

        If IsNumeric(S) Then
            StringToLong = CLng(S)
        Else
            StringToLong = Nothing
        End If

    End Function

    ''' <summary>
    ''' Integer counterpart with the same rounding; a numeric value outside the Integer range raises
    ''' an overflow exception to the caller.
    ''' </summary>
    Friend Function StringToInt(ByRef S As String) As Integer

        If IsNumeric(S) Then
            StringToInt = CInt(S)
        Else
            StringToInt = Nothing
        End If

    End Function

    ''' <summary>
    ''' Reformats the box in place while the user types and keeps the caret the same number of
    ''' characters from the end. In "12345" with the caret before "5", one character follows it;
    ''' after formatting to "12,345" (length 6) the caret goes to 6 - 1 = 5, still just before "5".
    ''' </summary>
    Friend Sub FormatNumTextDuringInput(ByRef TBox As TextBox, Optional ByVal DecPlaces As Integer = 0)

        Dim PositionFromEnd As Integer
        Try
            PositionFromEnd = TBox.Text.Length - (TBox.SelectionStart + TBox.SelectionLength)
            TBox.Text = FormatNumText(TBox.Text, DecPlaces)
            ' Math.Max keeps SelectionStart from going negative when formatting shortens the text
            ' by more than the measured distance from the end.
            TBox.SelectionStart = Math.Max(0, TBox.TextLength - PositionFromEnd)
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "FormatNumTextDuringInput"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Builds a .NET custom format from the comma flag, DecPlaces and the number of decimals
    ''' already typed, then formats the parsed Decimal. With no period, "1234" gives "1,234" for
    ''' DecPlaces 0 and "1,234.00" for DecPlaces 2; with a period, the typed decimal count is kept
    ''' unless DecPlaces asks for more or fewer.
    ''' </summary>
    Friend Function FormatNumText(ByVal NumText As String, Optional ByVal DecPlaces As Integer = 0, Optional ByVal Comma As Boolean = True) As String

        'If NumText is too large to fit in the designated textbox, this routine returns NumText unchanged.

        Try
            ' Text that does not parse becomes 0 here, so "abc" is formatted as "0"; only an
            ' exception returns the text unchanged.
            Dim d As Decimal = StringToDecimal(NumText)
            Dim FormatString As String, s As String
            FormatString = "###0"
            If Comma Then FormatString = "#,##0"
            ' The period position is taken from the raw text, so a period typed as the last
            ' character still counts even though the Decimal value has no fraction.
            Dim Periodposition As Integer = NumText.IndexOf(Char.Parse("."))
            If DecPlaces = 0 And Periodposition < 0 Then
                s = Format(d, FormatString)  'Fixed Integer
            ElseIf DecPlaces > 0 And Periodposition < 0 Then
                ' DecPlaces - 1 extra zeros follow ".0", giving exactly DecPlaces fixed decimals:
                ' DecPlaces 3 yields "#,##0.000".
                s = Format(d, FormatString & ".0" & New String(Char.Parse("0"), DecPlaces - 1))  'Fixed Integer with decimal point and zeroes
            Else ' text has a pd
                Dim NumDecPlaces As Integer = NumText.Length - 1 - Periodposition
                If NumDecPlaces = 0 Then
                    ' A trailing period is appended by hand because formatting the value alone
                    ' would drop it and stop the user from typing decimals: "12." stays "12.".
                    s = Format(d, FormatString) & "."
                ElseIf DecPlaces > 0 And NumDecPlaces > DecPlaces Then  'Reduce the number of decimal places
                    ' DecPlaces - 1 optional places and a final 0 give DecPlaces decimal
                    ' positions, so "1.2345" with DecPlaces 2 is rounded to "1.23".
                    s = Format(d, FormatString & "." & New String(Char.Parse("#"), DecPlaces - 1) & "0")
                ElseIf DecPlaces > 0 And NumDecPlaces < DecPlaces Then  'Expand number of decimal places
                    ' Pads to DecPlaces positions: "1.2" with DecPlaces 3 gets two # and one 0,
                    ' three decimal positions, shown as "1.200".
                    s = Format(d, FormatString & "." & New String(Char.Parse("#"), DecPlaces - NumDecPlaces) & "0")
                Else 'Keep number of decimal places as they are
                    ' Keeps the count the user typed: "1.25" has two decimals and formats with
                    ' ".#0", still two decimal positions.
                    s = Format(d, FormatString & "." & New String(Char.Parse("#"), NumDecPlaces - 1) & "0")
                End If
            End If
            FormatNumText = s
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "FormatNumText"
                Display_Error(msg, n, p)
                .Number = n
                ' On any failure the caller gets its original text back, after the error has been
                ' reported.
                FormatNumText = NumText
            End With
        End Try

    End Function

    ''' <summary>
    ''' Enables or disables all ten recent-file items together; ShowHistoryList decides which of
    ''' them are visible.
    ''' </summary>
    Friend Sub mnuFileHistory(ByVal bOnOff As Boolean)

        With EZQforms.Main
            .mnuFileHistory_0.Enabled = bOnOff
            .mnuFileHistory_1.Enabled = bOnOff
            .mnuFileHistory_2.Enabled = bOnOff
            .mnuFileHistory_3.Enabled = bOnOff : .mnuFileHistory_4.Enabled = bOnOff : .mnuFileHistory_5.Enabled = bOnOff : .mnuFileHistory_6.Enabled = bOnOff : .mnuFileHistory_7.Enabled = bOnOff : .mnuFileHistory_8.Enabled = bOnOff : .mnuFileHistory_9.Enabled = bOnOff
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the recent-file menu from sFileList: all items and the separator are hidden first,
    ''' then non-blank entries fill the items from the first one upward, so blank slots in the list
    ''' leave no gaps in the menu.
    ''' </summary>
    Friend Sub ShowHistoryList()

        Dim i As Integer
        Dim bFileListHasAtLeast1Element As Boolean
        Try
            'Determine whether or not listbox contains at least one valid file name:
            For i = 0 To sFileList.Length - 1
                If sFileList(i) <> "" Then
                    bFileListHasAtLeast1Element = True
                    Exit For
                End If
            Next i

            With EZQforms.Main
                .mnuFileBar4.Available = False
                .mnuFileHistory_0.Available = False
                .mnuFileHistory_1.Available = False
                .mnuFileHistory_2.Available = False
                .mnuFileHistory_3.Available = False
                .mnuFileHistory_4.Available = False
                .mnuFileHistory_5.Available = False
                .mnuFileHistory_6.Available = False
                .mnuFileHistory_7.Available = False
                .mnuFileHistory_8.Available = False
                .mnuFileHistory_9.Available = False
                i = 0
                ' The separator bar is shown only when at least one slot holds a name.
                If bFileListHasAtLeast1Element Then

                    .mnuFileBar4.Available = True

                    'Transfer file names to menu
                    For ix As Integer = 0 To sFileList.GetUpperBound(0)
                        If sFileList(ix).Trim() <> "" Then
                            ' i counts only the entries shown, so sFileList = {"a", "", "b"}
                            ' produces "&1  a" and then "&2  b"; the ampersand makes the digit the
                            ' item's access key. The list has ten slots, so i never passes the ten
                            ' cases.
                            i += 1
                            Select Case i
                                Case 1
                                    .mnuFileHistory_0.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_0.Available = True
                                Case 2
                                    .mnuFileHistory_1.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_1.Available = True
                                Case 3
                                    .mnuFileHistory_2.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_2.Available = True
                                Case 4
                                    .mnuFileHistory_3.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_3.Available = True
                                Case 5
                                    .mnuFileHistory_4.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_4.Available = True
                                Case 6
                                    .mnuFileHistory_5.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_5.Available = True
                                Case 7
                                    .mnuFileHistory_6.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_6.Available = True
                                Case 8
                                    .mnuFileHistory_7.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_7.Available = True
                                Case 9
                                    .mnuFileHistory_8.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_8.Available = True
                                Case 10
                                    .mnuFileHistory_9.Text = "&" & CStr(i) & "  " & sFileList(ix)
                                    .mnuFileHistory_9.Available = True
                            End Select
                        End If
                    Next ix

                End If
            End With
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "ShowHistoryList"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Busy-waits for WaitTime seconds measured against the time of day, calling DoEvents so the
    ''' window keeps painting and handling input; other event handlers can therefore run during the
    ''' pause.
    ''' </summary>
    Friend Sub Pause(ByRef WaitTime As Single)

        Dim ExitTime As Double
        ExitTime = DateTime.Now.TimeOfDay.TotalSeconds
        Do Until DateTime.Now.TimeOfDay.TotalSeconds > ExitTime + WaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Sub

    ''' <summary>
    ''' Pops the stack only when the top handle belongs to one of the main form's MDI children; when
    ''' no child matches, the count and handle are left as they are. With a count of 2, slot 2 is
    ''' cleared, that form is enabled and the count becomes 1.
    ''' </summary>
    Friend Sub EnablePredecessorForm()

        'This routine enables the most recently disabled form in the stack of disabled forms
        Try
            ' Slot 0 stores the count as an IntPtr, converted here to an Integer index.
            Dim i As Integer = PredecessorFormHandles(0)
            For Each ChildForm As System.Windows.Forms.Form In EZQforms.Main.MdiChildren
                If ChildForm.Handle = PredecessorFormHandles(i) Then
                    ChildForm.Enabled = True
                    PredecessorFormHandles(i) = Nothing
                    PredecessorFormHandles(0) = i - 1
                    Exit For
                End If
            Next
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "EnablePredecessorForm"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Pairs with EnablePredecessorForm: push with this before showing a dependent form and pop
    ''' when it ends. The first push moves the count from 0 to 1 and stores the handle in slot 1; a
    ''' seventh push indexes past the array, ends in the error handler and leaves the form enabled.
    ''' </summary>
    Friend Sub DisablePredecessorForm(ByVal Pred_Form As Form)

        'This routine pushes the indicated form onto a stack and disables it.
        Try
            Dim i As Integer = PredecessorFormHandles(0) + 1
            PredecessorFormHandles(i) = Pred_Form.Handle
            PredecessorFormHandles(0) = i
            Pred_Form.Enabled = False
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "DisablePredecessorForm"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' MDI children are centred in Panel_Main and never placed at a negative offset: a 300-wide
    ''' form in an 800-wide panel gets Left 250, a 900-wide one gets 0. Other forms are centred over
    ''' the main form in screen coordinates, with no such clamp.
    ''' </summary>
    Friend Sub CenterInMDI(ByRef frm As Form)

        Try
            If frm.IsMdiChild Then
                With EZQforms.Main.Panel_Main
                    frm.Left = Math.Max(0, CInt((.Width - frm.Width) / 2))
                    frm.Top = Math.Max(0, CInt((.Height - frm.Height) / 2))
                End With
            Else ' it's a regular, non-MDI child form.
                frm.Left = EZQforms.Main.Left + CInt((EZQforms.Main.Width - frm.Width) / 2)
                frm.Top = EZQforms.Main.Top + CInt((EZQforms.Main.Height - frm.Height) / 2)
            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "CenterInMDI"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Selects tab iTab and updates caption and navigation buttons. With pending ReturnTab entries,
    ''' the top one supplies the caption and sNewWSname and is popped; only when that leaves the
    ''' count at 0 is the caption replaced by the selected tab's Tag and Back/Next set from the
    ''' tab's place in Order.
    ''' </summary>
    Friend Sub ShowTab(ByRef Frm As Form, ByRef TabControl As TabControl, ByRef btnBack As Button, ByRef btnNext As Button,
                       ByRef btnCancel As Button, ByRef Order() As Integer, ByVal iTab As Integer)

        Try
            Dim ThisForm As Form = Frm
            TabControl.SelectTab(iTab)
            Dim i As Integer = ReturnTab(0).Indx
            If i > 0 Then
                ThisForm.Text = ReturnTab(i).Title
                'Set the default worksheet name for the conditions tab:
                sNewWSname = ReturnTab(i).DefaultWSname
                'decrement ReturnTab indx by 1 to delete the entry for the current tab.
                ReturnTab(0).Indx -= 1
                i -= 1
            End If
            If i = 0 Then
                ' The tab's Tag is the caption; CStr of a missing Tag gives an empty string, which
                ' would blank the form title.
                ThisForm.Text = CStr(TabControl.SelectedTab.Tag)
                Dim CurIndex As Integer = 0

                ' Order lists tab indexes in navigation order and CurIndex is the selected tab's
                ' position in it. With Order = {0, 2, 3} and tab 2 selected, CurIndex is 1 and
                ' both Back and Next are enabled; tab 3 disables Next. A tab missing from Order
                ' leaves CurIndex 0, so Back is disabled.
                For i = 0 To Order.Length - 1
                    If Order(i) = TabControl.SelectedIndex Then
                        CurIndex = i
                        Exit For
                    End If
                Next

                SetNavButtons(btnBack, CurIndex > 0, btnNext, CurIndex < Order.Length - 1)

                ' Every branch sets the cancel button caption to "Exit".
                If Order.Length = 1 Then 'there's only one tab, its for setting optional configuration
                    btnCancel.Text = "Exit"
                ElseIf btnNext.Visible Then
                    btnCancel.Text = "Exit"
                Else
                    btnCancel.Text = "Exit"
                End If

            Else 'No action
            End If

            ThisForm = Nothing

        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "ShowTab"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Only the buttons passed in are changed; a flag given without its button is ignored, and an
    ''' omitted flag defaults to False, which disables that button.
    ''' </summary>
    Friend Sub SetNavButtons(Optional ByRef btnBack As Button = Nothing, Optional ByVal On_Back As Boolean = False,
                             Optional ByRef btnNext As Button = Nothing, Optional ByVal On_Next As Boolean = False,
                             Optional ByRef btnCancel As Button = Nothing, Optional ByVal On_Cancel As Boolean = False)

        If btnBack IsNot Nothing Then btnBack.Enabled = On_Back
        If btnNext IsNot Nothing Then btnNext.Enabled = On_Next
        If btnCancel IsNot Nothing Then btnCancel.Enabled = On_Cancel

    End Sub

    ''' <summary>
    ''' Builds the standard error text and shows it with one OK button through Display_Dialog. For
    ''' 0x80010001 the user is first asked whether to see it, with No as the default, and No returns
    ''' before anything else runs. In the Finally block ProcName_optional is written back as a
    ''' String, or Nothing when a non-string was passed.
    ''' </summary>
    Friend Sub Display_Error(ByRef ErrorMsg As String, Optional ByRef ErrNum As Integer = 0,
                             Optional ByRef ProcName_optional As Object = Nothing)

        'Analyzes ErrorMsg which has the system error message & remainder of function provides custom message.

        'Sources of error messages:
        'Application Framework Errors:
        ' http://msdn.microsoft.com/en-us/library/ms228772.aspx
        'Windows System Error Codes:
        ' http://msdn.microsoft.com/en-us/library/ms681381.aspx


        If ErrorMsg.Contains("0x80010001") Then
            'Error 0x80010001: RPC_E_CALL_REJECTED
            'Message: Call was rejected by callee
            'Description: The call was rejected by the callee.
            'This error may be returned if a modal dialog is active in the application to which the call was made.
            'This error cannot be returned from any methods that can be called re-entrantly.
            'Associated enumeration: RPC_E_CANTCALLOUT_ININPUTSYNCCALL = &H80010005
            'Reference: http://msdn.microsoft.com/en-us/library/ms680694(VS.85).aspx
            Dim sQ1 As String = "Working in another spreadsheet while this program is running causes a fatal error."
            Dim sQ2 As String = "Answer Yes if you want to view the error message."
            Dim bContinue As Boolean = (Display_Dialog(sQ1, sQ2, "/y/N") = System.Windows.Forms.DialogResult.Yes)
            If Not bContinue Then Exit Sub
        End If

        'It confuses the post error message to pass a litany of Nothings, in ErredProcedure
        Dim ErredProcedure As String = String.Empty
        ' Type.Missing is excluded so an omitted late-bound argument does not print as a procedure
        ' name; TryCast turns any non-string value into Nothing.
        If ProcName_optional Is Nothing OrElse Not ProcName_optional.Equals(System.Type.Missing) Then ErredProcedure = TryCast(ProcName_optional, String)

        Try
            Dim s As String
            s = "An error has occurred"
            s = s & "." & System.Environment.NewLine & System.Environment.NewLine
            s = s & "Please note the following message"
            If ErrNum > 0 Then s = s & " and error number"
            s = s & System.Environment.NewLine
            s = s & "and report it if the problem continues."
            s = s & System.Environment.NewLine & System.Environment.NewLine
            ' The procedure line is also added when no name was passed, with an empty name,
            ' because Nothing passes the same test as a real name.
            If ProcName_optional Is Nothing OrElse Not ProcName_optional.Equals(System.Type.Missing) Then s = s & "Procedure = " &
                                                                                                                 ErredProcedure & System.Environment.NewLine & System.Environment.NewLine
            ' Str puts a space before a positive number, so this line reads "Error Number =  5"
            ' with two spaces.
            If ErrNum > 0 Then s = s & "Error Number = " & Str(ErrNum) & System.Environment.NewLine & System.Environment.NewLine
            s = s & "Error = " & ErrorMsg
            Display_Dialog(s, "EZ-Quant Error", "/O")
        Catch ex As Exception
            ' If building or showing the dialog fails, a plain MessageBox reports that second
            ' failure with its own message and number instead of the original error.
            System.Windows.Forms.MessageBox.Show("Procedure = Display_Error" & System.Environment.NewLine & System.Environment.NewLine &
                                                 "Error = " & ex.Message & System.Environment.NewLine & "Error Number = " &
                                                 Str(Err.Number), "EZ-Quant Error", System.Windows.Forms.MessageBoxButtons.OK)
        Finally
            ProcName_optional = ErredProcedure
        End Try

    End Sub

    ''' <summary>
    ''' Buttons go into btn_0 to btn_3 in the fixed order Cancel, OK, No, Yes, whatever order the
    ''' string lists them, and a repeated pair still adds one button. "/y/N/c" gives Cancel, No
    ''' (default), Yes; an empty or unrecognised string gives one default OK. The result is the
    ''' dialog form's DialogResult after ShowDialog.
    ''' </summary>
    Friend Function Display_Dialog(ByRef Msg As String, Optional ByRef Title As String = "",
                                   Optional ByRef OptionString As String = "") As DialogResult

        'Each button will display for Cancel, OK, No, and Yes for each set of two corresponding candidate OptionString letter pairs /c, /o, /n, /y
        'In each pair, the upper case letter (first one listed) will be the default button.
        'Order of buttons: cancel, ok, no, yes.

        Dim btnText(3) As String
        Dim btnDefault(3) As Boolean
        Dim iNow As Integer

        'started with iNow = -1, incremented before assignment of (up to) 4 buttons:
        iNow = -1

        If OptionString.ToLower.IndexOf("/c") >= 0 Then
            iNow = iNow + 1
            btnText(iNow) = "&Cancel"
            btnDefault(iNow) = (OptionString.IndexOf("/C") >= 0)
        End If

        If OptionString.ToLower.IndexOf("/o") >= 0 Then
            iNow = iNow + 1
            btnText(iNow) = "&OK"
            btnDefault(iNow) = (OptionString.IndexOf("/O") >= 0)
        End If

        If OptionString.ToLower.IndexOf("/n") >= 0 Then
            iNow = iNow + 1
            btnText(iNow) = "&No"
            btnDefault(iNow) = (OptionString.IndexOf("/N") >= 0)
        End If

        If OptionString.ToLower.IndexOf("/y") >= 0 Then
            iNow = iNow + 1
            btnText(iNow) = "&Yes"
            btnDefault(iNow) = (OptionString.IndexOf("/Y") >= 0)
        End If

        ' No recognised option means no button so far, so a default OK is added to give the dialog
        ' a way to close.
        If iNow < 0 Then
            iNow = iNow + 1
            btnText(iNow) = "&OK"
            btnDefault(iNow) = True
        End If

        ' A new form instance on each call, kept in EZQforms.DialogMsg; it is closed after
        ' ShowDialog returns, and DoEvents lets pending messages, such as repainting the area it
        ' covered, be handled before returning.
        EZQforms.DialogMsg = New Dialog_form

        With EZQforms.DialogMsg

            .Text = Title
            .RichTextBox1.Text = Msg

            'Hide all buttons
            .btn_0.Visible = False
            .btn_1.Visible = False
            .btn_2.Visible = False
            .btn_3.Visible = False

            'For the buttons that are needed, change their text
            If iNow >= 0 Then
                .btn_0.Text = btnText(0)
                .btn_0.Visible = True
                ' Select gives the default button the focus, so Enter activates it; with several
                ' upper-case options the last one selected keeps the focus.
                If btnDefault(0) Then .btn_0.Select()
            End If
            If iNow >= 1 Then
                .btn_1.Text = btnText(1)
                .btn_1.Visible = True
                If btnDefault(1) Then .btn_1.Select()
            End If
            If iNow >= 2 Then
                .btn_2.Text = btnText(2)
                .btn_2.Visible = True
                If btnDefault(2) Then .btn_2.Select()
            End If
            If iNow >= 3 Then
                .btn_3.Text = btnText(3)
                .btn_3.Visible = True
                If btnDefault(3) Then .btn_3.Select()
            End If

            .ShowDialog()

            Display_Dialog = .DialogResult
            .Close()
            System.Windows.Forms.Application.DoEvents()

        End With

    End Function

    ''' <summary>
    ''' Shows the main form's shared open or save dialog and stores the chosen path: type "spl" goes
    ''' to SplanFile_StandAlone, every other type to sEZQFile(0). Returns True only when a name was
    ''' chosen and, for Open, the file could be opened for reading. sMode is compared
    ''' case-insensitively; any mode other than OPEN or SAVE shows nothing and returns False.
    ''' </summary>
    Friend Function bGet_EZQFile(ByRef sMode As String, ByRef sType As String) As Boolean

        Try

            If (sMode.ToUpper = "OPEN") Then

                ' Both names are cleared before the dialog, so a cancelled Open leaves no earlier
                ' file selected.
                sEZQFile(0) = String.Empty
                SplanFile_StandAlone = String.Empty

                Dim dlgOpen As OpenFileDialog = EZQforms.Main.dlgCommonDialogOpen
                ' Clearing FileName makes a cancelled dialog recognisable as an empty name.
                dlgOpen.FileName = String.Empty

                Select Case sType.ToLower
                    Case "smp" 'sampling
                        dlgOpen.Filter = "EZ-Quant Files (*.ezq)|*.ezq|All Files (*.*)|*.*"
                    Case "reg"
                        dlgOpen.Filter = "EZQuant Regression Files (*.mul; *.crv)|*.mul;*.crv|Regression Files (*.MUL)|*.mul|Curvilinear Regression Files (*.crv)|*.crv|All Files (*.*)|*.*"
                    Case "imp"
                        dlgOpen.Filter = "Improvement Curve Files (*.icv)|*.icv|Improvement Curve (fxd level of effort) Files (*.icx)|*.icx|All Files (*.*)|*.*"
                    Case "spl"
                        dlgOpen.Filter = "EZ-Quant Sample Plan Files (*.spl)|*.spl|EZ-Quant Files (*.ezq)|*.ezq|All Files (*.*)|*.*"
                    ' An unknown type matches no case and keeps whatever filter the dialog had
                    ' from its last use.
                    Case Else
                End Select

                dlgOpen.Title = sMode & " EZ-Quant File:"
                dlgOpen.FilterIndex = 1
                dlgOpen.ShowReadOnly = False

                dlgOpen.ShowDialog()

                If String.IsNullOrEmpty(dlgOpen.FileName) Then
                    bGet_EZQFile = False
                Else
                    ' Verify File Exists:
                    Dim file As Integer
                    Try
                        ' The file is opened for input and closed again only to prove it exists
                        ' and can be read; any failure lands in the inner Catch and returns False
                        ' without an error dialog.
                        file = FreeFile()
                        FileOpen(file, EZQforms.Main.dlgCommonDialogOpen.FileName, OpenMode.Input, OpenAccess.Read)
                        If sType.ToLower = "spl" Then
                            SplanFile_StandAlone = dlgOpen.FileName
                        Else
                            sEZQFile(0) = dlgOpen.FileName
                        End If
                        FileClose(file)
                        bGet_EZQFile = True
                    Catch ex As Exception
                        bGet_EZQFile = False
                    End Try
                End If

                dlgOpen = Nothing

            ElseIf (sMode.ToUpper = "SAVE") Then

                With EZQforms.Main.dlgCommonDialogSave

                    .FileName = String.Empty
                    Select Case sType.ToLower
                        Case "smp"
                            .Filter = "EZ-Quant Sampling Files (*.EZQ)|*.ezq|All Files (*.*)|*.*"
                        Case "reg"
                            .Filter = "EZQuant Regression Files (*.MUL)|*.mul|All Files (*.*)|*.*"
                        Case "imp"
                            .Filter = "Improvement Curve Files (*.ICV)|*.icv|Improvement Curve (fxd level of effort) Files (*.ICX)|*.icx|All Files (*.*)|*.*"
                        Case "spl"
                            .Filter = "EZ-Quant Sample Plan Files (*.spl)|*.spl|EZ-Quant Files (*.ezq)|*.ezq|All Files (*.*)|*.*"
                        Case Else
                    End Select
                    .Title = sMode & " EZ-Quant File:"
                    .FilterIndex = 1
                    ' Save sets the name without any existence or overwrite check of its own.
                    .ShowDialog()

                    If String.IsNullOrEmpty(.FileName) Then
                        bGet_EZQFile = False
                    Else
                        If sType.ToLower = "spl" Then
                            SplanFile_StandAlone = .FileName
                        Else
                            sEZQFile(0) = .FileName
                        End If
                        bGet_EZQFile = True
                    End If

                End With

            End If

        Catch ex As Exception

            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "bGet_EZQFile"
                Display_Error(msg, n, p)
                .Number = n
                bGet_EZQFile = False
            End With

        End Try

    End Function

    ''' <summary>
    ''' Returns the width the cell would need so that no word is broken: the text is split on
    ''' spaces, each word is put into the cell in turn with wrapping off, and the widest preferred
    ''' width wins. "Standard Deviation" returns the larger of the widths of "Standard" and
    ''' "Deviation"; non-text cells report their preferred width.
    ''' </summary>
    Friend Function MaxWordLen(ByRef FP_Sheet As SheetView, ByRef iR As Integer, ByRef iC As Integer) As Integer

        Dim i As Integer = 0
        Try
            Dim Cel As Cell = FP_Sheet.Cells(iR, iC)

            If Not TypeOf Cel.CellType Is TextCellType Then
                i = FP_Sheet.GetPreferredCellSize(iR, iC).Width
            Else
                Dim CTT As TextCellType = CType(Cel.CellType, TextCellType)
                Dim WorWrp As Boolean = CTT.WordWrap
                Dim Multil As Boolean = CTT.Multiline
                ' Wrapping is switched off during measurement so each word's preferred size is its
                ' single-line width; the saved flags are put back afterwards on the same cell type
                ' object.
                CTT.WordWrap = False
                CTT.Multiline = False

                Dim s As String = Cel.Text.Trim()
                Dim Words As String() = s.Split(New Char() {" "c})
                Dim Word As String
                Dim j As Integer = 0
                For Each Word In Words
                    If (Word.Length > 0) Then
                        Cel.Text = Word
                        j = FP_Sheet.GetPreferredCellSize(iR, iC).Width
                        i = Math.Max(i, j)
                    End If
                Next

                ' Restores the cell's text, in its trimmed form, then the wrap flags.
                Cel.Text = s
                CTT.WordWrap = WorWrp
                CTT.Multiline = Multil
            End If
            Cel = Nothing
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "MaxWordLen"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

        Return (i)

    End Function

    ''' <summary>
    ''' Column-header version of MaxWordLen: after each word is placed in the header cell, the
    ''' column's preferred width is measured. Errors are reported under the name MaxWordLen.
    ''' </summary>
    Friend Function MaxWordLen_ColHeader(ByRef FP_Sheet As SheetView, ByRef iR As Integer, ByRef iC As Integer) As Integer

        Dim i As Integer = 0
        Try
            Dim Cel As Cell = FP_Sheet.ColumnHeader.Cells(iR, iC)

            If Not TypeOf Cel.CellType Is TextCellType Then
                i = FP_Sheet.GetPreferredColumnWidth(iC)
            Else
                Dim CTT As TextCellType = CType(Cel.CellType, TextCellType)
                Dim WorWrp As Boolean = CTT.WordWrap
                Dim Multil As Boolean = CTT.Multiline
                CTT.WordWrap = False
                CTT.Multiline = False

                Dim s As String = Cel.Text.Trim()
                Dim Words As String() = s.Split(New Char() {" "c})
                Dim Word As String
                Dim j As Integer = 0
                For Each Word In Words
                    If (Word.Length > 0) Then
                        Cel.Text = Word
                        j = FP_Sheet.GetPreferredColumnWidth(iC)
                        i = Math.Max(i, j)
                    End If
                Next

                ' Back to the original input
                CTT.WordWrap = WorWrp
                CTT.Multiline = Multil
                Cel.Text = s
            End If
            Cel = Nothing
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "MaxWordLen"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

        Return (i)

    End Function

    ''' <summary>
    ''' Adds the heights of all column-header rows when the header is shown and of every visible
    ''' data row; each height is rounded with CInt before being added.
    ''' </summary>
    Friend Function GetSheetHeight(ByRef FP_Spread As FpSpread, ByRef FP_Sheet As SheetView) As Integer

        Dim i As Integer = 0
        Try
            If FP_Sheet.ColumnHeader.Visible Then
                For Each R As Row In FP_Sheet.ColumnHeader.Rows
                    i = i + CInt(R.Height)
                Next
            End If
            For Each R As Row In FP_Sheet.Rows
                If R.Visible Then i = i + CInt(R.Height)
            Next
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "GetSheetHeight"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try
        Return (i)

    End Function

    ''' <summary>
    ''' Same sum across the sheet: row-header column widths when the row header is shown, plus every
    ''' visible data column.
    ''' </summary>
    Friend Function GetSheetWidth(ByRef FP_Spread As FpSpread, ByRef FP_Sheet As SheetView) As Integer

        Dim i As Integer = 0
        Try
            If FP_Sheet.RowHeader.Visible Then
                For Each C As Column In FP_Sheet.RowHeader.Columns
                    i = i + CInt(C.Width)
                Next
            End If
            For Each C As Column In FP_Sheet.Columns
                If C.Visible Then i = i + CInt(C.Width)
            Next
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "GetSheetWidth"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try
        Return (i)

    End Function

    ''' <summary>
    ''' Makes MyExcel refer to an Excel application: an existing reference is kept, otherwise a
    ''' running instance is attached through GetActiveObject, and failing that a new one is created.
    ''' NewInstance is True only when this call created Excel.
    ''' </summary>
    Friend Function bExcelObjOK(Optional ByRef NewInstance As Boolean = False) As Boolean

        Dim s, ss, sss As String
        Try
            NewInstance = False
            If bExcelRunning() Then
                If IsNothing(MyExcel) Then
                    Try
                        MyExcel = CType(Marshal.GetActiveObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
                    Catch ex As COMException
                    End Try
                    If IsNothing(MyExcel) Then
                        MyExcel = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
                        NewInstance = True
                    End If
                End If
            Else 'Excel is not running
                MyExcel = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
                NewInstance = True
            End If

            If IsNothing(MyExcel) Then
                s = "Excel could not be opened."
                ss = " "
                sss = "/O"
                Display_Dialog(s, ss, sss)
                NewInstance = False
                bExcelObjOK = False
                Exit Function
            End If

            bExcelObjOK = True

        Catch ex As Exception
            sss = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "bExcelObjOK"
                Display_Error(sss, n, p)
                .Number = n
            End With
            ' After an exception the result reports whether a reference was obtained before the
            ' failure.
            bExcelObjOK = Not IsNothing(MyExcel)
        End Try

    End Function

    Friend Function bExcelRunning() As Boolean

        'Returns True if Excel is running
        Try
            ' Any process named Excel counts, whether or not it can be reached for automation, and so does the Excel this program holds.
            bExcelRunning = System.Diagnostics.Process.GetProcessesByName("Excel").GetLength(0) > 0 Or Not IsNothing(MyExcel)
        Catch ex As Exception
            ' Any failure while listing processes is read as Excel not running.
            bExcelRunning = False
        End Try

    End Function

    ''' <summary>
    ''' Searches the open workbooks for an exact, case-sensitive name match and hands the workbook
    ''' back through WB. Any error is swallowed and read as not loaded.
    ''' </summary>
    Friend Function bWorkBookLoaded(ByRef sW As String, ByRef oB As Excel.Application,
                                   Optional ByRef WB As Excel.Workbook = Nothing) As Boolean

        'does not check to see that a WB is active

        Try
            With oB
                For Each EWB As Excel.Workbook In .Workbooks
                    If EWB.Name = sW Then
                        WB = EWB
                        Return (True)
                    End If
                Next
            End With
        Catch
        End Try
        Return (False)

    End Function

    Friend Function bWorkBookExists(ByRef sW As String, ByRef oB As Excel.Application) As Boolean

        'Relies on bWorkBookLoaded() function:
        Return (bWorkBookLoaded(sW, oB, Nothing))

    End Function

    ''' <summary>
    ''' Checks the workbook first and then the worksheet, each with its own one-button notice, so
    ''' the user learns which one is missing; True means both were found.
    ''' </summary>
    Friend Function bWBookWSheetOK(ByVal XLApp As Excel.Application, ByVal sWB As String, ByVal sHt As String) As Boolean

        Dim WB As Excel.Workbook = Nothing
        If bWorkBookLoaded(sWB, XLApp, WB) Then 'Workbook exists, check worksheet:
            If Not bWorkSheetExists(sWB, sHt, XLApp) Then 'prompt user:
                Dim sMsgPart1 As String = "Worksheet " & sHt & " of Workbook " & sWB & " not found."
                Dim sMsgPart2 As String = "Worksheet Check"
                Dim sMsgPart3 As String = "/O"
                Display_Dialog(sMsgPart1, sMsgPart2, sMsgPart3)
                Return (False)
            End If
        Else 'Workbook does not exist:
            Dim sMsgPart1 As String = "Workbook " & sWB & " not found."
            Dim sMsgPart2 As String = "Workbook Check"
            Dim sMsgPart3 As String = "/O"
            Display_Dialog(sMsgPart1, sMsgPart2, sMsgPart3)
            Return (False)
        End If
        Return (True)

    End Function

    ''' <summary>
    ''' Exact, case-sensitive comparison of both names; any error counts as not found.
    ''' </summary>
    Friend Function bWorkSheetExists(ByRef sW As String, ByRef Sh As String, ByRef oB As Excel.Application) As Boolean

        Dim bExists As Boolean = False
        Try
            With oB
                For Each EWB As Excel.Workbook In .Workbooks
                    If EWB.Name = sW Then
                        For Each ESht As Excel.Worksheet In EWB.Worksheets
                            If ESht.Name = Sh Then
                                Return (True)
                            End If
                        Next
                    End If
                Next
            End With
        Catch
        End Try
        Return (bExists)

    End Function

    ''' <summary>
    ''' Compares by Name only, so any open form with that Name counts, even another instance;
    ''' Nothing returns False.
    ''' </summary>
    Friend Function FormExists(ByVal Form As Form) As Boolean

        Dim bExists As Boolean = False
        Try
            If Not Form Is Nothing Then
                For Each frm As Form In Application.OpenForms
                    If frm.Name = Form.Name Then  ' Form is loaded.
                        Return (True)
                    End If
                Next
            End If
        Catch
        End Try
        Return (bExists)

    End Function

    ''' <summary>
    ''' Records a workbook name once: the first slot whose sFile is empty is filled, a
    ''' case-insensitive match stops without change, and otherwise the array grows by one. bClose
    ''' copies WB.Saved at the moment of adding. From the zero-length ExcelFilesAdded, the first
    ''' call grows it to one element at index 0.
    ''' </summary>
    Friend Sub AddWorkBookToList(ByRef WB As Excel.Workbook, ByRef DList() As FLST)

        Dim i As Integer

        Try

            If DList Is Nothing Then Exit Sub

            If DList.Length > 0 Then
                For i = 0 To DList.Length - 1
                    ' VB compares Nothing as an empty string here, so both empty and Nothing names
                    ' count as free slots.
                    If DList(i).sFile = Nothing Then
                        DList(i).sFile = WB.Name
                        DList(i).bClose = WB.Saved
                        Exit Sub
                    ElseIf WB.Name.Trim.ToLower = DList(i).sFile.ToLower Then
                        Exit Sub
                    End If
                Next
            End If

            i = DList.Length
            ' ReDim Preserve on the ByRef parameter gives the caller the enlarged array.
            ReDim Preserve DList(i)
            DList(i).sFile = WB.Name
            DList(i).bClose = WB.Saved

        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "AddWorkBookToList"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Closes the named open workbook and deletes a file of the same name from Excel's AutoRecover
    ''' folder when one exists. Alerts are turned off so Close shows no prompt, and the previous
    ''' DisplayAlerts value is restored on both ways out. On Error Resume Next lets each step run
    ''' even if an earlier one failed.
    ''' </summary>
    Friend Sub KillWB_inAutoRecoverPath(ByRef XLApp As Excel.Application, ByVal sW As String)

        Dim DP As Boolean

        Dim sFull_WB_Path As String = String.Empty

        On Error Resume Next

        DP = XLApp.DisplayAlerts
        Dim Pth As String = XLApp.AutoRecover.Path
        ' Adds the trailing backslash the folder path may lack, so the workbook name can be
        ' appended directly.
        If Microsoft.VisualBasic.Right(Pth, 1) <> "\" Then Pth = Pth & "\"
        XLApp.DisplayAlerts = False
        With XLApp
            For Each W As Excel.Workbook In .Workbooks
                If W.Name = sW Then
                    sFull_WB_Path = Pth & W.Name
                    W.Close()
                    ReleaseObject(W)
                    If System.IO.File.Exists(sFull_WB_Path) Then
                        System.IO.File.Delete(sFull_WB_Path)
                        XLApp.DisplayAlerts = DP
                        Exit Sub
                    End If
                End If
            Next
        End With
        XLApp.DisplayAlerts = DP

    End Sub

    ''' <summary>
    ''' Closes each workbook listed in ExcelFilesAdded that is open and has no unsaved changes, then
    ''' quits Excel when no workbooks remain; unsaved workbooks stay open. Errors are swallowed, and
    ''' the Finally block drops MyExcel even on the early exits.
    ''' </summary>
    Friend Sub ExcelCleanUp()

        Try
            If ExcelFilesAdded Is Nothing Then Exit Sub

            If Not bExcelRunning() Then Exit Sub

            If IsNothing(MyExcel) Then
                ' Attaching throws when no instance is registered; the empty Catch then ends the
                ' cleanup quietly.
                MyExcel = CType(Marshal.GetActiveObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            End If
            If Not IsNothing(MyExcel) Then 'we want to Save & Close regardless
                If MyExcel.Workbooks.Count > 0 Then
                    Dim ix As Integer
                    For ix = 0 To ExcelFilesAdded.Length - 1
                        If bWorkBookLoadedAndSaved(ExcelFilesAdded(ix).sFile, MyExcel) Then
                            ' Alerts are off only around Close, so no prompt appears, and are
                            ' switched back on right after.
                            MyExcel.DisplayAlerts = False
                            MyExcel.Workbooks(ExcelFilesAdded(ix).sFile).Close()
                            MyExcel.DisplayAlerts = True
                        End If
                    Next
                End If
                If MyExcel.Workbooks.Count = 0 Then 'the user quit Excel
                    'We don't save anything in EZQ workbook
                    MyExcel.DisplayAlerts = False
                    MyExcel.Quit()
                    MyExcel.DisplayAlerts = True
                End If
            End If
        Catch
        Finally
            MyExcel = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Trimmed, case-insensitive name match returning that workbook's Saved flag, or False when it
    ''' is not open. There is no handler, so COM errors reach the caller.
    ''' </summary>
    Friend Function bWorkBookLoadedAndSaved(ByRef sW As String, ByRef App As Excel.Application) As Boolean

        With App
            For Each oW As Excel.Workbook In .Workbooks
                If oW.Name.Trim.ToLower = sW.Trim.ToLower Then
                    Return (oW.Saved)
                End If
            Next
        End With
        Return (False)

    End Function

    ''' <summary>
    ''' FinalReleaseComObject drops every runtime-callable-wrapper reference to the COM object at
    ''' once; any failure, such as a non-COM argument, is ignored, and the caller's variable is set
    ''' to Nothing through ByRef.
    ''' </summary>
    Friend Sub ReleaseObject(ByRef Obj As Object)

        'http://msdn.microsoft.com/en-us/library/aa679807(office.11).aspx
        Try
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Obj)
        Catch
        Finally
            Obj = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Moves sEZQFile(0) to the front of sFileList. If found at position i, slots 0 to i-1 shift
    ''' down one and overwrite it; otherwise all slots shift and the last entry drops off. With {A,
    ''' B, C, ...} and current file C the list becomes {C, A, B, ...}; a new file D gives {D, A, B,
    ''' ...}. Matching ignores case and surrounding spaces.
    ''' </summary>
    Friend Sub AddFileToHistory()

        'Add file with path to appropriate list:
        'sFileList(0) is the current working file.

        Try
            Dim i As Integer, iLim As Integer
            Dim bFound As Boolean = False

            iLim = sFileList.GetUpperBound(0)
            For i = 0 To iLim
                bFound = (sEZQFile(0).Trim.ToUpper = sFileList(i).Trim.ToUpper)
                If bFound Then Exit For
            Next

            If bFound Then 'push value back by 1 from 0 to i
                For ix As Integer = i To 1 Step -1
                    sFileList(ix) = sFileList(ix - 1)
                Next
            Else 'push all entries back by 1
                iLim = sFileList.GetUpperBound(0)
                For i = iLim To 1 Step -1
                    sFileList(i) = sFileList(i - 1)
                Next
            End If

            ' The current file is written last, after the shift, and stored trimmed.
            sFileList(0) = sEZQFile(0).Trim

        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "AddFileToHistory"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Fills the worksheet list for the workbook in lblWrkBk_0 and proposes a sheet name not yet
    ''' taken. The list starts with the new-worksheet entry, then every sheet that is not very
    ''' hidden. The name starts from sNewWSname and gets 2, 3, and so on appended while it matches a
    ''' sheet: with sheets "Stats" and "Stats2" and base "Stats", the proposal is "Stats3". A new
    ''' workbook keeps the base.
    ''' </summary>
    Friend Sub XLRouter_lblWrkBk_0_TextChanged_Handler(ByVal frm As XLRouter_form)

        Try
            With frm 'This handles timing issue w/ lblWrkBk_0.Text
                .lstWrkSht.Items.Clear()
                .lstWrkSht.Items.Add(scNewWS)
                .txtWrkSht.Text = String.Empty
                Dim sWS As String = sNewWSname
                Dim sWB As String = .lblWrkBk_0.Text.Trim
                If .lblWrkBk_0.Text.Trim <> scNewWB Then
                    For Each Wksht As Excel.Worksheet In MyExcel.Workbooks(sWB).Worksheets
                        If Not Wksht.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVeryHidden Then
                            .lstWrkSht.Items.Add(Wksht.Name)
                        End If
                    Next
                    Dim bNotYetfound As Boolean = False
                    Dim iWS As Integer = 1
                    ' The loop repeats while the current candidate matches an existing sheet name;
                    ' bNotYetfound ends True after a pass with no match.
                    Do While Not bNotYetfound
                        bNotYetfound = True
                        For Each Wksht As Excel.Worksheet In MyExcel.Workbooks(sWB).Worksheets
                            If Wksht.Name = sWS Then
                                bNotYetfound = False
                                Exit For
                            End If
                        Next
                        If Not bNotYetfound Then
                            iWS = iWS + 1
                            ' Str puts a leading space before positive numbers, hence the Trim.
                            sWS = sNewWSname & Str(iWS).Trim
                        End If
                    Loop
                End If
                .sDfltWSname = sWS
                .txtWrkSht.Text = sWS
                .btnOK.Enabled = True
                .btnClear.Enabled = True
            End With
        Catch ex As Exception
            With Err()
                ' This handler takes the message from Err.Description, which holds the caught
                ' exception's message.
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "XLRouter_lblWrkBk_0_TextChanged_Handler"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

    End Sub


    ''' <summary>
    ''' With no file given, asks for one through the Open dialog; either way the path goes into
    ''' sEZQFile(0) and then to the main form's open handler. The Finally block resets the main
    ''' form's cursor even when opening fails.
    ''' </summary>
    Friend Sub ExistingFileSelectionHandler(ByVal sApp As String, Optional ByRef sFile As String = "")

        Try

            Dim sType As String

            If String.IsNullOrEmpty(sFile) Then

                sType = "Open"

                If bGet_EZQFile(sType, sApp) Then 'file name is in the "Dialog box"
                    sEZQFile(0) = EZQforms.Main.dlgCommonDialogOpen.FileName
                    EZQforms.Main.mnuFileOpen_Click_Handler(sEZQFile(0))
                End If
            Else
                sEZQFile(0) = sFile
                EZQforms.Main.mnuFileOpen_Click_Handler(sEZQFile(0))
            End If

        Catch ex As Exception

            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "ExistingFileSelectionHandler"
                Display_Error(msg, n, p)
                .Number = n
            End With

        Finally

            EZQforms.Main.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Asks whether the user already has a data file of the kind named by sApp ("REG", "SMP",
    ''' anything else meaning improvement curve). Yes runs the Open dialog and opens the file; No
    ''' marks a new file, clears the current name and calls Initiate_App_Form; Cancel does nothing.
    ''' No is the default button.
    ''' </summary>
    Friend Sub NewFileSelectionHandler(ByVal sApp As String)

        Try
            Dim sss As String, DR As DialogResult

            Dim Barectext, q2, q3 As String
            If sApp.ToUpper = "REG" Then
                Barectext = "Do you have an EZ-Quant regression file (typically *.mul)" & System.Environment.NewLine &
                            "containing the regression data?"
            ElseIf sApp.ToUpper = "SMP" Then
                Barectext = "Do you have an EZ-Quant sampling file (*.ezq)" & System.Environment.NewLine &
                            "containing the sampling data?"
            Else
                Barectext = "Do you have an EZ-Quant improvement curve file (*.icv, *.icx)" & System.Environment.NewLine &
                            "containing the unit/lot history?"
            End If
            q2 = " "
            q3 = "/y/N/c"
            DR = Display_Dialog(Barectext, q2, q3)
            If DR = System.Windows.Forms.DialogResult.Yes Then
                App_Gen_Inf.bCreateNewEZQFile = False
                sss = "Open"
                'We need a name, really we need to open the file
                If bGet_EZQFile(sss, sApp) Then        'file name is in the "Dialog box"
                    sEZQFile(0) = EZQforms.Main.dlgCommonDialogOpen.FileName
                    EZQforms.Main.mnuFileOpen_Click_Handler(sEZQFile(0))
                End If
            ElseIf DR = System.Windows.Forms.DialogResult.No Then
                App_Gen_Inf.bCreateNewEZQFile = True
                sEZQFile(0) = String.Empty
                Initiate_App_Form()
            Else 'Cancel is pressed
                Exit Sub
            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "NewFileSelectionHandler"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' MdiParent is set before Show so the form opens inside the main window, and CenterInMDI runs
    ''' afterwards so it takes its MDI branch with the form's shown size.
    ''' </summary>
    Friend Sub SetParent_Show_Center(ByRef Frm As Form)

        Try
            Frm.MdiParent = EZQforms.Main
            Frm.Show()
            CenterInMDI(Frm)
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "SetParent_Show_Center"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Checks the workbook and worksheet picked in the router and stores them in sWBPrintToXL and
    ''' sWSPrintToXL for GetTargetWorksheet. An empty workbook name returns False before anything is
    ''' stored; an empty sheet name takes the router's default. For an existing workbook, a sheet
    ''' that already exists needs the user's Yes to be overwritten. sWBPrintToXL is updated even
    ''' when the function later returns False.
    ''' </summary>
    Friend Function GetXLBookAndSheetNames_OK(ByVal tgtWB_name As String, ByVal tgtWS_name As String) As Boolean

        Try
            Dim sQt As String = String.Empty
            Dim tgtWB As Excel.Workbook = Nothing
            If String.IsNullOrEmpty(tgtWB_name) Then
                Return (False)
            End If

            sWBPrintToXL = tgtWB_name

            If String.IsNullOrEmpty(tgtWS_name) Then
                sWSPrintToXL = EZQforms.XLRouter.sDfltWSname
            Else  'Here, user has provided worksheet name
                'We need to decide whether to
                'a) use existing workbook and worksheet
                'b) use existing workbook and new worksheet name
                'c) use new workbook and new worksheet name

                'Proceed step by step, verifying workbook first,
                'then worksheet, then prompt user, if necessary

                'Determine whether or not to get new Excel workbook or overwrite existing workbook:
                If sWBPrintToXL <> scNewWB Then
                    'does the tgt workbook exist?, if so, proceed to check if tgt worksheet exists within the designated workbook
                    For Each tgtWB In MyExcel.Workbooks
                        If tgtWB.Name.ToLower = tgtWB_name.ToLower Then Exit For
                    Next tgtWB

                    ' tgtWB is Nothing when the loop assigned no workbook; the user is then told
                    ' the named workbook does not exist.
                    If IsNothing(tgtWB) Then 'Advise user and exit function
                        sQt = Chr(34).ToString
                        Dim sMsgPart1 As String = "Workbook " & sQt & tgtWB_name & sQt & " does not exist" & vbLf
                        Dim sMsgPart2 As String = " "
                        Dim sMsgPart3 As String = "/O"
                        Display_Dialog(sMsgPart1, sMsgPart2, sMsgPart3)
                        Return (False)
                    End If

                    'Determine whether or not to create new worksheet in existing workbook or overwrite existing worksheet in existing workbook
                    Dim bNewWksht As Boolean = True ' Assume Worksheet is "new"

                    For Each tgtWs As Excel.Worksheet In tgtWB.Worksheets
                        If tgtWs.Name.ToLower = tgtWS_name.ToLower Then
                            bNewWksht = False
                            Exit For
                        End If
                    Next

                    If bNewWksht = False Then 'ask the user if it is OK to clear the contents of this worksheet:
                        sQt = Chr(34).ToString
                        Dim sMsgPart1 As String = "Worksheet " & sQt & tgtWS_name & sQt & " already exists in workbook " &
                                                  sQt & tgtWB_name & sQt & System.Environment.NewLine & vbLf & "Do you want to overwrite it?"
                        Dim sMsgPart2 As String = " "
                        Dim sMsgPart3 As String = "/y/N"
                        ' Only an explicit No cancels; any other result of the dialog lets the
                        ' choice stand.
                        If Display_Dialog(sMsgPart1, sMsgPart2, sMsgPart3) = System.Windows.Forms.DialogResult.No Then Return (False)
                    End If
                End If
                ' The new-workbook choice reaches this point without sheet checks, since the sheet
                ' will be created in a fresh workbook.
                sWSPrintToXL = tgtWS_name
            End If 'blank worksheet name
            Return (True)
        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "GetXLBookAndSheetNames_OK"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Opens another workbook in Excel at the user's choice, adds it to the router's workbook list,
    ''' selects it and writes its name to lblWrkBk_0, the label
    ''' XLRouter_lblWrkBk_0_TextChanged_Handler reads to rebuild the sheet list. The filter includes
    ''' .xlsx only when Excel reports version 12 or later.
    ''' </summary>
    Friend Sub XLRouter_cmdBrowse_Click_Handler(ByVal frm As XLRouter_form)

        Try

            If Not bExcelRunning() Or LCase(MyExcel.Name) <> "microsoft excel" Then
                Dim s, ss As String
                s = "Unable to load Excel file" & vbCrLf & "Excel not available"
                ss = " "
                Display_Dialog(s, ss, "/O")
            Else

                With frm

                    If MyExcel.Version >= 12 Then
                        .CommonDialog1Open.Filter = "Excel Files (*.XLS;*.XLSX)|*.XLS;*.XLSX|Excel Files (*.XLSX)|*.XLSX|Excel Files (*.XLS)|*.XLS|Excel Files (*.XLS*)|*.XLS*|All Files (*.*)|*.*"
                    Else
                        .CommonDialog1Open.Filter = "Excel Files (*.XLS)|*.XLS|All Files (*.*)|*.*"
                    End If

                    .CommonDialog1Open.FilterIndex = 1
                    .CommonDialog1Open.Title = "Add to list of available workbooks"
                    .CommonDialog1Open.ShowDialog()
                    If .CommonDialog1Open.FileName <> "" Then
                        Dim sTmp As String = .CommonDialog1Open.FileName
                        MyExcel.Workbooks.Open(sTmp)
                        ' The opened workbook becomes the active one, so ActiveWorkbook.Name is
                        ' the name Excel uses for it, which is what the other Excel routines look
                        ' up.
                        sTmp = MyExcel.ActiveWorkbook.Name
                        .lstWrkBk.Items.Add(sTmp)
                        .lstWrkBk.SelectedIndex = .lstWrkBk.Items.Count - 1
                        .lblWrkBk_0.Text = sTmp
                    End If

                End With
            End If

        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "XLRouter_cmdBrowse_Click_Handler"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Gets Excel ready and fills the router form with the new-workbook entry plus every open
    ''' workbook except the graph host, preselecting the last print target. If only the new-workbook
    ''' entry exists it is chosen; if several exist but none was preselected, Excel's active
    ''' workbook is chosen.
    ''' </summary>
    Friend Function bPrepare_XLRouter_form(ByVal frm As XLRouter_form) As Boolean

        Try
            With frm

                If Not bExcelObjOK() Then
                    Dim s, ss, sss As String
                    s = "Unable to write to Excel"
                    ss = " "
                    sss = "/O"
                    Display_Dialog(s, ss, sss)
                    Return (False)
                End If

                .sDfltWSname = sNewWSname
                .lstWrkBk.Items.Clear()                    ' Clear controls
                .lstWrkBk.Items.Add(scNewWB)          '    List box to display existing WBs
                .lblWrkBk_0.Text = String.Empty   ' Selected workbook
                .txtWrkSht.Text = String.Empty             ' Selected worksheet name
                For Each w As Excel.Workbook In MyExcel.Workbooks
                    If w.Name <> GrfHost.sWkBk Then
                        .lstWrkBk.Items.Add(w.Name)
                        ' The last workbook printed to is preselected when it is still open.
                        If w.Name = sWBPrintToXL Then .lblWrkBk_0.Text = w.Name
                    End If
                Next w

                'The following line is key for the routine to work  (this handles timing issue w/ lblWrkBk_0.Text)
                If .lstWrkBk.Items.Count < 2 Then
                    .lblWrkBk_0.Text = scNewWB    'select new WB if that is the only option
                ElseIf String.IsNullOrEmpty(.lblWrkBk_0.Text) Then
                    .lblWrkBk_0.Text = MyExcel.ActiveWorkbook.Name
                End If

                .btnCancel.Enabled = True
                .btnOK.Enabled = True   '(See event code in XLRouter form for more data validation)
                .btnClear.Enabled = True
                .lstWrkSht.Items.Add(scNewWS) ' List box to display WSts

                If String.IsNullOrEmpty(.lblWrkBk_0.Text) Then
                    .btnOK.Enabled = False
                    .btnClear.Enabled = False
                Else     ' autofill
                    ' Placeholder: the handler called below replaces this text with the proposed
                    ' sheet name.
                    .txtWrkSht.Text = scNewWS
                End If

                ' Setting Text to the value it already has raises no TextChanged event, so the
                ' handler is called directly to make sure the worksheet list is built for the
                ' selected workbook.
                If .lblWrkBk_0.Text <> "" Then .lblWrkBk_0_TextChanged(.lblWrkBk_0, New EventArgs())

            End With
            Return (True)

        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "bPrepare_XLRouter_form"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Centres the preview on its parent and sizes it from frm.Parent, 50 pixels narrower than it;
    ''' frm must have a parent control.
    ''' </summary>
    Friend Sub PrintPreviewSettings_Handler(ByVal frm As Form, ByVal e As PrintPreviewShowingEventArgs)

        e.PreviewDialog.StartPosition = FormStartPosition.CenterParent
        e.PreviewDialog.Width = frm.Parent.Width - 50
        e.PreviewDialog.Height = frm.Parent.Height

    End Sub

    ''' <summary>
    ''' Hides the form first so it vanishes at once, then closes it; DoEvents lets the close
    ''' messages be handled before the caller continues.
    ''' </summary>
    Friend Sub CloseForm_IfItExists(ByRef Frm As Form)

        If FormExists(Frm) Then
            Frm.Visible = False
            Frm.Close()  'form will be unloaded by the system
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Fits columns and rows to their content while a progress form is shown. Columns are sized
    ''' first so row heights measured afterwards reflect the new widths. A column takes its
    ''' preferred width, widened to its longest single word in any wrapping cell (and in the first
    ''' header row when bIncludeColHeaders is set). Rows with a wrapping cell take their preferred
    ''' height; others take preferred height times RowHeightAdjustment, at least the smallest
    ''' positive row height found at the start.
    ''' </summary>
    Friend Sub SizeRowsAndCols(ByRef FP_Sheet As SheetView, Optional ByVal bIncludeColHeaders As Boolean = False,
                               Optional ByVal RowHeightAdjustment As Single = 1.1, Optional ByVal ColWidthAdjustment As Single = 1.1)

        EZQforms.ProcessMsg = New ProcessMsg_form
        Try
            ' Starts high so the first positive row height found replaces it.
            Dim MinRowHeight As Integer = 1000    'shouldnt come close to needing this much
            With EZQforms.ProcessMsg
                .btnCancel.Visible = False
                .lblMsg.Text = "Preparing display"
                .prgMsg.Minimum = 0
                .Visible = True
            End With
            Dim w, W1, h, H1, i, j As Integer
            Dim CT As TextCellType
            Dim bWdWrp As Boolean

            With FP_Sheet

                For j = 0 To .RowCount - 1
                    h = .GetRowHeight(j)
                    If h > 0 Then MinRowHeight = Math.Min(h, MinRowHeight)
                Next

                EZQforms.ProcessMsg.prgMsg.Maximum = .ColumnCount
                EZQforms.ProcessMsg.prgMsg.Value = 0

                For i = 0 To .ColumnCount - 1

                    w = .GetPreferredColumnWidth(i)

                    For j = 0 To .RowCount - 1
                        CT = TryCast(.Cells(j, i).CellType, TextCellType)
                        If CT IsNot Nothing Then
                            If CT.WordWrap Or CT.Multiline Then
                                H1 = MaxWordLen(FP_Sheet, j, i)
                                ' H1 holds a width here: the widest single word of this wrapping
                                ' cell.
                                w = Math.Max(H1, w)
                            End If
                        End If
                    Next

                    If bIncludeColHeaders And .ColumnHeaderRowCount > 0 Then
                        CT = TryCast(.ColumnHeader.Cells(0, i).CellType, TextCellType)
                        If CT IsNot Nothing Then
                            If CT.WordWrap Or CT.Multiline Then
                                W1 = MaxWordLen_ColHeader(FP_Sheet, 0, i)
                                w = Math.Max(W1, w)
                            End If
                        End If
                    End If

                    .Columns(i).Width = w
                    EZQforms.ProcessMsg.prgMsg.Value += 1

                Next

                EZQforms.ProcessMsg.prgMsg.Maximum = .RowCount
                EZQforms.ProcessMsg.prgMsg.Value = 0

                For j = 0 To .RowCount - 1
                    bWdWrp = False
                    For k As Integer = 0 To .ColumnCount - 1
                        CT = TryCast(.Cells(j, k).CellType, TextCellType)
                        If CT IsNot Nothing Then
                            bWdWrp = CT.WordWrap Or CT.Multiline
                            If bWdWrp Then Exit For
                        End If
                    Next
                    If bWdWrp Then
                        .Rows(j).Height = .GetPreferredRowHeight(j)
                    Else
                        ' A preferred height of 20 with the default 1.1 gives 22, raised to 24 if
                        ' the smallest row height found earlier was 24.
                        h = CInt(.GetPreferredRowHeight(j) * RowHeightAdjustment)
                        If h > 0 Then
                            .Rows(j).Height = Math.Max(h, MinRowHeight)
                        End If
                    End If
                    EZQforms.ProcessMsg.prgMsg.Value += 1
                Next

                If bIncludeColHeaders And .ColumnHeaderRowCount > 0 Then
                    For j = 0 To .ColumnHeaderRowCount - 1
                        .ColumnHeader.Rows(j).Height = .ColumnHeader.Rows(j).GetPreferredHeight()
                    Next
                End If
            End With
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "SizeRowsAndCols"
                Display_Error(msg, n, p)
                .Number = n
            End With
        Finally
            ' Closing in Finally keeps the progress form from staying on screen after an error.
            EZQforms.ProcessMsg.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the part after the last backslash or, with no backslash but a colon, everything
    ''' after the first two characters. "C:\data\run.ezq" and "C:run.ezq" both give "run.ezq"; a
    ''' path ending in a backslash gives an empty string, as does empty input.
    ''' </summary>
    Friend Function sFileOnly(ByVal sPath As String) As String

        Dim i As Integer

        sPath = sPath.Trim

        If String.IsNullOrEmpty(sPath) Then
            Return ("")
        ElseIf sPath.IndexOf("\"c) >= 0 Then
            i = sPath.Length + 1
            ' Scans back from the end with i one past the character tested, so the loop stops with
            ' i just after the last backslash and Substring(i) starts at the file name.
            Do
                i = i - 1
            Loop While sPath.Substring(i - 1, Math.Min(1, sPath.Length - (i - 1))) <> "\" And i > 0
            sPath = sPath.Substring(i)
        ElseIf sPath.IndexOf(":"c) >= 0 Then
            sPath = sPath.Substring(2)
        End If
        Return (sPath)

    End Function

    ''' <summary>
    ''' ("B", 2, 10) gives "B2:B10".
    ''' </summary>
    Friend Function sMakeXLRange_Alpha(ByVal sCol As String, ByVal Row1 As Integer, ByVal Row2 As Integer) As String

        Return sCol & Row1.ToString & ":" & sCol & Row2.ToString

    End Function

    ''' <summary>
    ''' (3, 1, 5) gives "C1:C5", the letter coming from XLColHead_NumberToAlpha.
    ''' </summary>
    Friend Function sMakeXLRange(ByVal Col As Integer, ByVal Row1 As Integer, ByVal Row2 As Integer) As String

        Return XLColHead_NumberToAlpha(Col) & Row1.ToString & ":" & XLColHead_NumberToAlpha(Col) & Row2.ToString

    End Function

    ''' <summary>
    ''' Bijective base 26 with no zero digit: a remainder of 0 stands for Z and borrows one from the
    ''' next place. 28 leaves remainder 2 ("B"), then (28 - 2) \ 26 = 1 gives "A", so "AB"; 52
    ''' leaves 0, taken as 26 ("Z"), then (52 - 26) \ 26 = 1, so "AZ". Zero or negative input
    ''' returns an empty string.
    ''' </summary>
    Friend Function XLColHead_NumberToAlpha(ByVal Col As Integer) As String

        'Converts a column number to an Excel-type column header
        'Test function: MsgBox(XLColHead_NumberToAlpha(3)) = "C"

        Dim sCol As String
        Dim Pos As Integer
        Try
            sCol = String.Empty
            Do While Col > 0
                Math.DivRem(Col, 26, Pos)
                If Pos = 0 Then Pos = 26
                sCol = Chr(Pos + 64) & sCol
                Col = Col - Pos
                Col = Col \ 26
            Loop
            Return sCol
        Catch
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the letters as base-26 digits from the left, so "AB" is 1 × 26 + 2 = 28. A character
    ''' outside the accepted range makes the result 0, as do empty input and any exception.
    ''' </summary>
    Friend Function XLColHead_AlphaToNumber(ByVal S As String) As Integer

        'Converts an Excel-type column header to a numeric column number if it is a valid Excel column header
        'For instance, A=1, Z=26, AA=27, AZ=52, BA=53, IV=256

        'Function does not verify that no characters beyond the range of the column header
        'E.g., to test: dim s as string, s="FF"
        ' ?XLColHead_AlphaToNumber(s)  should display 162

        Try
            S = Trim(S.ToUpper)
            Dim Lng As Integer = S.Length
            If Lng = 0 Then Return (0)
            'Alpha_Position gets value of each letter in the header string
            Dim Alpha_Position As Integer
            Dim j As Integer = 0
            For i As Integer = 0 To Lng - 1
                Alpha_Position = Asc(S.Chars(i)) - 64 'e.g., for "A" position = 1, for "B" position = 2
                'For a 4-letter string, ZZZZ = 26^4 + 26^3 + 26^2 + 26
                'So ZZZZ=456976+17576+676+26 = 475254
                'We account for this with the following series of computations:
                If Alpha_Position < 1 Or Alpha_Position > 27 Then Return (0)
                ' 26 ^ n is a Double that CInt rounds back; a long enough string overflows the
                ' Integer and the Catch returns 0.
                j = CInt(j + Alpha_Position * 26 ^ (Lng - i - 1))
            Next i
            Return (j)
        Catch
            Return (0)
        End Try

    End Function

    ''' <summary>
    ''' KeyPress filter: setting e.Handled keeps the character out of the control. A period passes
    ''' only when Txt has none yet, a minus only while Txt is empty, and otherwise only digits and
    ''' control keys such as Backspace get through. Txt is only read.
    ''' </summary>
    Friend Sub NumericTextInputOnly(ByRef Txt As String, ByVal e As System.Windows.Forms.KeyPressEventArgs,
                                    Optional ByVal AllowDecPoint As Boolean = True, Optional ByVal AllowMinus As Boolean = True)

        If e.KeyChar = "." Then
            If AllowDecPoint Then
                If Txt.IndexOf(".") >= 0 Then e.Handled = True
            Else
                e.Handled = True
            End If
        ElseIf e.KeyChar = "-" Then
            If AllowMinus Then
                If Txt.Length > 0 Then e.Handled = True
            Else
                e.Handled = True
            End If
        Else
            If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' KeyPress filter judging the text as it would be after the key replaces the selection.
    ''' Control keys always pass. A minus not in first place, a second period, more than MaxDigits
    ''' digits, or more integer digits than MaxDigits minus DecPlaces reject the key;
    ''' LimitDigitsToLeft also caps decimals at DecPlaces. With MaxDigits 6 and DecPlaces 2, a fifth
    ''' integer digit after "1234" is refused while "1234.5" is accepted.
    ''' </summary>
    Friend Sub NumericOnlyTBox(ByRef TBox As TextBox, ByRef e As KeyPressEventArgs, Optional ByVal MaxDigits As Integer = 20,
                               Optional ByVal DecPlaces As Integer = 0, Optional ByVal CanBeNegative As Boolean = True, Optional ByVal LimitDigitsToLeft As Boolean = False)

        Dim CanHaveDecimalPoint As Boolean, MaxDigitsRight As Integer, MaxDigitsLeft As Integer
        Dim S_In_Form As String 'copy of the truth
        Dim Digits_Left As Integer, Digits_Right As Integer
        Try
            CanHaveDecimalPoint = DecPlaces >= 0
            MaxDigitsRight = Math.Max(0, DecPlaces)
            MaxDigitsLeft = MaxDigits - MaxDigitsRight
            S_In_Form = TBox.Text
            Dim Digits As Integer = DigitsInNumericText(S_In_Form, Digits_Left, Digits_Right)

            If Char.IsControl(e.KeyChar) Then
            ElseIf e.KeyChar = "."c And DecPlaces = 0 Then
                e.Handled = True
            ElseIf e.KeyChar = "-"c And (Not CanBeNegative) Then
                e.Handled = True
            ElseIf Char.IsDigit(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then

                Dim SelStart As Integer, SelLggth As Integer
                SelStart = TBox.SelectionStart
                SelLggth = TBox.SelectionLength
                'put the new character into a rendition the "Up_Dated"  Textbox
                S_In_Form = S_In_Form.Substring(0, SelStart) & CStr(e.KeyChar) & S_In_Form.Substring(SelStart + SelLggth)

                'The following contraindications are for characters that are digits or decimal point.
                If S_In_Form.IndexOf("-"c) > 0 Then
                    e.Handled = True
                    Exit Sub
                End If
                Dim PeriodPosition As Integer = S_In_Form.IndexOf("."c)
                If PeriodPosition >= 0 Then
                    If S_In_Form.IndexOf("."c, PeriodPosition + 1) > 0 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
                ' Commas, the minus sign and the period are not counted, so text carrying group
                ' separators is judged on its digits alone.
                Digits = DigitsInNumericText(S_In_Form, Digits_Left, Digits_Right)
                If CanHaveDecimalPoint Then
                    If Digits_Left > MaxDigitsLeft Then e.Handled = True
                End If

                If LimitDigitsToLeft Then
                    If Digits_Right > MaxDigitsRight Then e.Handled = True
                End If

                If Digits > MaxDigits Then e.Handled = True

            Else
                e.Handled = True
            End If
        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "NumericOnlyTBox"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Counts digits by taking the non-digits off the length: each comma, one minus sign and the
    ''' period. Digits_Right is every character after the period and Digits_Left the rest.
    ''' "-1,234.50" has length 9; removing one comma, the sign and the period leaves 6, with 2 on
    ''' the right and 4 on the left.
    ''' </summary>
    Friend Function DigitsInNumericText(ByRef Text As String, ByRef Digits_Left As Integer, ByRef Digits_Right As Integer) As Integer

        Dim Sig_Digits As Integer = Text.Length
        Dim PeriodPosition As Integer = Text.IndexOf("."c)
        Digits_Right = 0
        Digits_Left = 0
        Try
            Dim Cpos As Integer
            For ix As Integer = 0 To Text.Length
                Cpos = Text.IndexOf(","c, ix)
                If Cpos >= 0 Then
                    Sig_Digits -= 1
                    ' Jumping ix to the comma just found lets Next resume one past it, so each
                    ' comma is counted once.
                    ix = Cpos
                Else
                    Exit For
                End If
            Next
            If Text.IndexOf("-"c) >= 0 Then Sig_Digits -= 1

            If PeriodPosition >= 0 Then
                Sig_Digits -= 1
                Digits_Right = Text.Length - 1 - PeriodPosition
            End If

            Digits_Left = Sig_Digits - Digits_Right
        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "NumericText"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

        Return (Sig_Digits)

    End Function

    ''' <summary>
    ''' Keystroke-limit variant of the filter: the limit is MaxDigits plus one for each comma, minus
    ''' sign and period already present. Without a period and with LimitDigitsToLeft, DecPlaces
    ''' positions are held back unless the key is the period. With MaxDigits 5, DecPlaces 2 and text
    ''' "123", a fourth digit meets the limit of 3 and is refused, while a period sees the full
    ''' limit of 5 and is accepted.
    ''' </summary>
    Friend Sub NumericOnlyTBox_orig(ByRef TBox As TextBox, ByRef e As KeyPressEventArgs, Optional ByVal MaxDigits As Integer = 20,
                               Optional ByVal DecPlaces As Integer = 0, Optional ByVal CanBeNegative As Boolean = True, Optional ByVal LimitDigitsToLeft As Boolean = False)

        Dim bCanHaveDecimalPoint As Boolean
        Dim DigitsToLeft As Integer
        Try
            bCanHaveDecimalPoint = DecPlaces >= 0
            If bCanHaveDecimalPoint Then
                DigitsToLeft = MaxDigits - DecPlaces
            End If
            If LimitDigitsToLeft Then DigitsToLeft = MaxDigits - Math.Max(0, DecPlaces)
            Dim KeyPressedChar As Char = e.KeyChar
            Dim sTxt As String = TBox.Text
            Dim iStrokeLimit As Integer = MaxDigits
            Dim Cpos As Integer
            For ix As Integer = 0 To sTxt.Length
                Cpos = sTxt.IndexOf(","c, ix)
                If Cpos >= 0 Then
                    iStrokeLimit += 1
                    ix = Cpos
                End If
            Next
            If sTxt.IndexOf("-"c) >= 0 Then iStrokeLimit += 1
            If sTxt.IndexOf("."c) >= 0 Then
                iStrokeLimit += 1
            Else
                If LimitDigitsToLeft Then
                    'A decimal point will be added automatically:
                    If DecPlaces > 0 And Not (KeyPressedChar = "."c) Then iStrokeLimit -= DecPlaces
                End If
            End If

            If Char.IsControl(KeyPressedChar) Then


            ElseIf sTxt.Length >= iStrokeLimit Then
                ' The length limit applies to every non-control key before that key's own rules
                ' are checked.
                e.Handled = True

                'The following contraindications are for characters that are digits or decimal point.
            ElseIf KeyPressedChar = "."c Then
                If DecPlaces = 0 Then
                    e.Handled = True
                ElseIf sTxt.IndexOf("."c) >= 0 Then
                    e.Handled = True
                End If
            ElseIf KeyPressedChar = "-"c Then
                If CanBeNegative Then
                    ' A minus is accepted once, and only with the caret at the very start.
                    If sTxt.IndexOf("-"c) >= 0 Then
                        e.Handled = True
                    ElseIf TBox.SelectionStart > 0 Then
                        e.Handled = True
                    End If
                Else 'this field does not allow negative numbers:
                    e.Handled = True
                End If
            ElseIf Char.IsDigit(KeyPressedChar) Then

                Dim iPos As Integer = TBox.SelectionStart
                Dim iLgth As Integer = TBox.SelectionLength

                'put the new character into a rendition the "Up_Dated"  Textbox
                sTxt = sTxt.Substring(0, iPos) & CStr(KeyPressedChar) & sTxt.Substring(iPos + iLgth)
                If bCanHaveDecimalPoint Then
                    Dim TempDbl As Decimal
                    ' A digit must keep the candidate parseable as a Decimal and leave no more
                    ' than DecPlaces characters after the period.
                    If Decimal.TryParse(sTxt, TempDbl) Then
                        If sTxt.IndexOf("."c) >= 0 Then
                            Cpos = sTxt.IndexOf("."c)
                            If (sTxt.Length - sTxt.IndexOf("."c)) > DecPlaces + 1 Then
                                e.Handled = True
                            End If
                        End If
                    Else
                        e.Handled = True
                    End If
                End If
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "NumericOnlyTBox"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Variant working on a copy of the text without commas and minus sign, so limits count digits
    ''' only. A digit is refused once MaxDigits digits exist, when it would give more than DecPlaces
    ''' decimals, or, with LimitDigitsToleft, when the integer part would pass MaxDigits minus
    ''' DecPlaces. With MaxDigits 6, DecPlaces 2 and that flag, a fifth integer digit after "1234"
    ''' is refused.
    ''' </summary>
    Friend Sub NumericOnlyTBox2(ByRef TBox As TextBox, ByRef e As KeyPressEventArgs, Optional ByVal MaxDigits As Integer = 20,
                               Optional ByVal DecPlaces As Integer = 0, Optional ByVal CanBeNegative As Boolean = True, Optional ByVal LimitDigitsToleft As Boolean = False)

        Dim bCanHaveDecimalPoint As Boolean
        Dim sTxt As String
        Dim iPosMinus As Integer, iPosPeriod As Integer, iStrokeLimit As Integer
        Try
            bCanHaveDecimalPoint = DecPlaces >= 0
            sTxt = TBox.Text
            iPosMinus = -1
            iPosPeriod = -1
            If sTxt <> String.Empty Then
                sTxt = Replace(sTxt, ",", "")
                iPosMinus = sTxt.IndexOf("-"c)
                If iPosMinus >= 0 Then sTxt = Replace(sTxt, "-", "")
                iPosPeriod = sTxt.IndexOf("."c)
            End If

            ' iStrokeLimit, the allowed length of the integer part, is set and used only when
            ' LimitDigitsToleft is True.
            If LimitDigitsToleft Then
                'A decimal point will be added automatically:
                iStrokeLimit = MaxDigits - Math.Max(0, DecPlaces)
            End If

            Dim KeyPressedChar As Char = e.KeyChar

            Dim iDigitCount As Integer = sTxt.Length
            If iPosPeriod >= 0 Then iDigitCount -= 1

            If Char.IsControl(KeyPressedChar) Then


            ElseIf KeyPressedChar = "."c Then
                If DecPlaces = 0 Then
                    e.Handled = True
                ElseIf iPosPeriod >= 0 Then
                    e.Handled = True
                End If
            ElseIf KeyPressedChar = "-"c Then
                If CanBeNegative Then
                    ' The minus check uses the real caret in the unstripped text: no minus may
                    ' exist yet and the caret must be at the start.
                    If iPosMinus >= 0 Then
                        e.Handled = True
                    ElseIf TBox.SelectionStart > 0 Then
                        e.Handled = True
                    End If
                Else 'this field does not allow negative numbers:
                    e.Handled = True
                End If
            ElseIf Char.IsDigit(KeyPressedChar) Then

                'max -1 digit:
                If iDigitCount >= MaxDigits Then
                    e.Handled = True
                Else
                    ' The selection is counted in the text without its commas and minus sign.
                    Dim iPos As Integer = TBox.Text.Substring(0, TBox.SelectionStart).Replace(",", "").Replace("-", "").Length
                    Dim iLgth As Integer = TBox.SelectedText.Replace(",", "").Replace("-", "").Length

                    'put the new character into a rendition the "Up_Dated"  Textbox
                    sTxt = sTxt.Substring(0, iPos) & CStr(KeyPressedChar) & sTxt.Substring(iPos + iLgth)
                    iPosPeriod = sTxt.IndexOf("."c)

                    If bCanHaveDecimalPoint Then
                        If iPosPeriod >= 0 Then
                            ' Length minus the period position counts the period plus the
                            ' decimals, so it may be at most DecPlaces + 1.
                            If (sTxt.Length - iPosPeriod) > DecPlaces + 1 Then
                                e.Handled = True
                            End If
                        End If
                    End If

                    If LimitDigitsToleft Then
                        If iPosPeriod >= 0 Then
                            If iPosPeriod > iStrokeLimit Then
                                e.Handled = True
                            End If
                        Else
                            If sTxt.Length > iStrokeLimit Then
                                e.Handled = True
                            End If
                        End If
                        'A decimal point will be added automatically:
                        iStrokeLimit = MaxDigits - Math.Max(0, DecPlaces)

                        If sTxt.IndexOf("."c) >= 0 Then
                            Dim Cpos As Integer = sTxt.IndexOf("."c)
                            If (sTxt.Length - sTxt.IndexOf("."c)) > DecPlaces + 1 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            With Err()
                Dim msg As String = .Description
                Dim n As Integer = .Number
                Dim p As Object = "NumericOnlyTBox"
                Display_Error(msg, n, p)
                .Number = n
                .Description = msg
            End With
        End Try

    End Sub

    Friend Sub SelectTBoxText(ByVal TBox As TextBox)

        If Not String.IsNullOrEmpty(TBox.Text) Then
            TBox.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Enter is swallowed through e.Handled and a Tab keystroke is queued with SendKeys, which
    ''' moves focus to the next control in tab order.
    ''' </summary>
    Friend Sub SendTabOnEnter(ByRef e As KeyPressEventArgs)

        'Practical usage: call SendTabOnEnter(e) from a text box's KeyPress handler.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Simulates clicks at the current cursor position: each click is a pair of mouse_event calls
    ''' with zero offsets, and a double click repeats the left pair. Any other string does nothing.
    ''' </summary>
    Friend Sub PerformMouseClick(ByVal LClick_RClick_DClick As String)

        If LClick_RClick_DClick = "RClick" Then
            mouse_event(&H8, 0, 0, 0, IntPtr.Zero)
            mouse_event(&H10, 0, 0, 0, IntPtr.Zero)
        ElseIf LClick_RClick_DClick = "LClick" Then
            mouse_event(&H2, 0, 0, 0, IntPtr.Zero)
            mouse_event(&H4, 0, 0, 0, IntPtr.Zero)
        ElseIf LClick_RClick_DClick = "DClick" Then
            mouse_event(&H2, 0, 0, 0, IntPtr.Zero)
            mouse_event(&H4, 0, 0, 0, IntPtr.Zero)
            mouse_event(&H2, 0, 0, 0, IntPtr.Zero)
            mouse_event(&H4, 0, 0, 0, IntPtr.Zero)
        End If

    End Sub

    ''' <summary>
    ''' Replaces line breaks with spaces without changing the length: each CRLF becomes two spaces,
    ''' then each remaining CR or LF one space. The Mid statement overwrites characters in place at
    ''' a 1-based position, hence Ix + 1. "a" &amp; vbCrLf &amp; "b" becomes "a  b"; empty input
    ''' returns at once.
    ''' </summary>
    Friend Function sClearCarriageControls(ByRef sTmp As String) As String

        Dim sRet As String = sTmp
        Dim Ix As Long
        If sRet.Length = 0 Then Return sRet

        Do
            Ix = sRet.IndexOf(vbCrLf)
            If Ix >= 0 Then Mid(sRet, CInt(Ix + 1)) = "  "
        Loop Until Ix < 0

        Do
            Ix = sRet.IndexOf(vbCr)
            If Ix >= 0 Then Mid(sRet, CInt(Ix + 1)) = " "
        Loop Until Ix < 0

        Do
            Ix = sRet.IndexOf(vbLf)
            If Ix >= 0 Then Mid(sRet, CInt(Ix + 1)) = " "
        Loop Until Ix < 0

        Return sRet

    End Function

    ''' <summary>
    ''' Rebuilds the control's own ContextMenuStrip from the main Edit menu: each enabled menu item,
    ''' separators and other non-menu items skipped, is added as a new item carrying only its
    ''' caption, and the strip is shown only when something was added. A control without a strip is
    ''' left alone, and errors are ignored.
    ''' </summary>
    Friend Sub FillShowContextMenu(ByRef Ctrl As Control, ByVal e As MouseEventArgs)

        Try
            If Not IsNothing(Ctrl.ContextMenuStrip) Then

                Dim ContextMenuStrip As ContextMenuStrip
                ContextMenuStrip = Ctrl.ContextMenuStrip
                With ContextMenuStrip
                    .Items.Clear()
                    For Each item As ToolStripItem In EZQforms.Main.mnuEdit.DropDownItems
                        If Not IsNothing(TryCast(item, ToolStripMenuItem)) Then
                            If item.Enabled Then
                                .Items.Add(item.Text)
                            End If
                        End If
                    Next item
                    If .Items.Count > 0 Then .Show(Ctrl.Parent, e.X, e.Y)
                End With
            End If
        Catch
        End Try

    End Sub

    Friend Sub FormatOutputHeading(ByRef lbl As Label)

        lbl.Font = EZQ_Font.TitleBold

    End Sub

    ''' <summary>
    ''' Finds the last used row by searching for any value ("*") by rows and backwards from the
    ''' default start, so the first match is the bottom filled row. On an empty sheet Find returns
    ''' Nothing and reading .Row throws to the caller, as there is no handler here.
    ''' </summary>
    Friend Function LastRow(ByVal WorkSheet As Microsoft.Office.Interop.Excel.Worksheet) As Integer

        Dim i As Integer = 0
        With WorkSheet
            i = .Cells.Find("*", , , , Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlPrevious).Row
        End With

        Return (i)

    End Function

    ''' <summary>
    ''' Turns the stored choice into a real sheet. With the workbook named in sWBPrintToXL open, a
    ''' new-worksheet choice adds a sheet after the last one and stores its generated name in
    ''' sWSPrintToXL, an existing sheet is cleared, and a missing one is added and renamed.
    ''' Otherwise GetNewWorkbook makes a one-sheet workbook whose sheet is used or renamed. The
    ''' sWBPrintToXL and scNewWS parameters hide the module members of those names; sWSPrintToXL is
    ''' the module field.
    ''' </summary>
    Public Function GetTargetWorksheet(ByRef TargetWksht As Microsoft.Office.Interop.Excel.Worksheet,
                    ByRef TargetWkBk As Microsoft.Office.Interop.Excel.Workbook, ByRef sWBPrintToXL As String,
                    ByRef scNewWS As String) As Boolean

        Try
            If bWorkBookLoaded(sWBPrintToXL, MyExcel) Then
                TargetWkBk = MyExcel.Workbooks(sWBPrintToXL)
                ' Activation comes first because the sheet added below is read back through
                ' ActiveSheet.
                MyExcel.Workbooks(sWBPrintToXL).Activate()
                If sWSPrintToXL = scNewWS Then
                    TargetWkBk.Worksheets.Add(After:=TargetWkBk.Worksheets.Item(TargetWkBk.Worksheets.Count))
                    TargetWksht = TargetWkBk.ActiveSheet
                    sWSPrintToXL = TargetWksht.Name
                Else
                    If bWorkSheetExists(sWBPrintToXL, sWSPrintToXL, MyExcel) Then
                        TargetWksht = TargetWkBk.Worksheets.Item(sWSPrintToXL)
                        ' Clears contents and formatting of the whole existing sheet; the
                        ' overwrite was confirmed in GetXLBookAndSheetNames_OK when the sheet was
                        ' chosen.
                        TargetWksht.Cells.Clear()
                    Else
                        TargetWkBk.Worksheets.Add(After:=TargetWkBk.Worksheets.Item(TargetWkBk.Worksheets.Count))
                        TargetWksht = TargetWkBk.ActiveSheet
                        TargetWksht.Name = sWSPrintToXL
                    End If
                End If
            Else

                If Not GetNewWorkbook(MyExcel, TargetWkBk) Then
                    Return (False)
                End If

                TargetWksht = CType(TargetWkBk.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
                If sWSPrintToXL = scNewWS Then
                    sWSPrintToXL = TargetWksht.Name
                Else
                    TargetWksht.Name = sWSPrintToXL
                End If
            End If
            Return (True)
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "GetTargetWorksheet"
                Display_Error(msg, n, p)
                .Number = n
                Return (False)
            End With
        End Try

    End Function

    ''' <summary>
    ''' Adds a workbook with exactly one sheet by setting SheetsInNewWorkbook to 1 around the Add
    ''' and restoring the user's setting after. With no workbooks open, Excel is made visible, the
    ''' book added and the window minimised; when Excel is minimised it is hidden during the Add and
    ''' shown again. The main form is then brought back in front.
    ''' </summary>
    Friend Function GetNewWorkbook(ByRef ExcelApp As Microsoft.Office.Interop.Excel.Application,
                                        ByRef NewWkBk As Microsoft.Office.Interop.Excel.Workbook) As Boolean

        Try
            With ExcelApp

                Dim n As Integer
                n = .SheetsInNewWorkbook
                .SheetsInNewWorkbook = 1
                If .Workbooks.Count = 0 Then
                    .Visible = True
                    NewWkBk = .Workbooks.Add
                    .WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                ElseIf .WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized Then
                    .Visible = False
                    NewWkBk = .Workbooks.Add
                    .Visible = True
                Else
                    NewWkBk = .Workbooks.Add
                End If
                .SheetsInNewWorkbook = n
                EZQforms.Main.BringToFront()
            End With
            Return (True)
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "GetNewWorkbook"
                Display_Error(msg, n, p)
                .Number = n
                Return (False)
            End With
        End Try

    End Function

    ''' <summary>
    ''' Restores the main form's position and size from saved settings, with 15, 15 and
    ''' MainDimensions' preferred size as defaults, so PreferredWidth and PreferredHeight need
    ''' values before this call; it also allocates sEZQFile. A saved size larger than the current
    ''' screen falls back to the defaults, and the values are saved back at once.
    ''' </summary>
    Friend Sub LoadMainForm(ByRef Frm As Form, ByRef MyAppInfoTitle As String)

        Try
            ReDim sEZQFile(0)

            Dim iTopDefault As Integer = 15, iLeftDefault As Integer = 15, iMargin As Integer = 8  ' Margin of screen for form

            ' GetSetting reads the VB application settings under MyAppInfoTitle; a stored value
            ' that is not numeric makes CInt throw and jumps to the error handler, skipping the
            ' later adjustments.
            Frm.Top = CInt(GetSetting(MyAppInfoTitle, "Settings", "MainTop", iTopDefault.ToString))
            Frm.Left = CInt(GetSetting(MyAppInfoTitle, "Settings", "MainLeft", iLeftDefault.ToString))
            Frm.Width = CInt(GetSetting(MyAppInfoTitle, "Settings", "MainWidth", MainDimensions.PreferredWidth.ToString))
            Frm.Height = CInt(GetSetting(MyAppInfoTitle, "Settings", "MainHeight", MainDimensions.PreferredHeight.ToString))

            'Test for possibility that form was on a monitor that is no longer active.
            'If height/width is less than that of the active screen, revert to default top/left:
            Dim ThisScreen As Screen = Screen.FromControl(Frm)
            If ThisScreen.Bounds.Width < Frm.Width Or ThisScreen.Bounds.Height < Frm.Height Then 'reset to defaults
                Frm.Top = iTopDefault
                Frm.Left = iLeftDefault
                Frm.Width = MainDimensions.PreferredWidth
                Frm.Height = MainDimensions.PreferredHeight
            End If
            SaveSetting(MyAppInfoTitle, "Settings", "MainLeft", Frm.Left.ToString)
            SaveSetting(MyAppInfoTitle, "Settings", "MainTop", Frm.Top.ToString)
            SaveSetting(MyAppInfoTitle, "Settings", "MainWidth", Frm.Width.ToString)
            SaveSetting(MyAppInfoTitle, "Settings", "MainHeight", Frm.Height.ToString)

            'Check form size:
            If Frm.Width < MainDimensions.PreferredWidth Then Frm.Width = MainDimensions.PreferredWidth
            If Frm.Height < MainDimensions.PreferredHeight Then Frm.Height = MainDimensions.PreferredHeight

            Dim Top As Integer = ThisScreen.WorkingArea.Top
            Dim Bottom As Integer = ThisScreen.WorkingArea.Bottom
            Dim Left As Integer = ThisScreen.WorkingArea.Left
            Dim Right As Integer = ThisScreen.WorkingArea.Right
            Dim Width As Integer = ThisScreen.WorkingArea.Width
            Dim Height As Integer = ThisScreen.WorkingArea.Height
            ' Fits the form into the working area with an 8-pixel margin each side, then recentres
            ' along any axis still crossing a margin. With a 1040-high working area at top 0, a
            ' 1080-high screen and a saved height of 1060 (larger than the preferred height), the
            ' height becomes 1024; top 15 overruns the bottom margin (15 + 1024 > 1032), so top
            ' becomes (1040 - 1024) \ 2 = 8.
            If Frm.Width > Width - 2 * iMargin Then Frm.Width = Width - 2 * iMargin
            If Frm.Height > Height - 2 * iMargin Then Frm.Height = Height - 2 * iMargin
            If Frm.Top < Top + iMargin Or Frm.Top + Frm.Height > Bottom - iMargin Then 'reset the top
                Frm.Top = Top + (Height - Frm.Height) \ 2
                If Frm.Top < Top + iMargin Then Frm.Top = Top + iMargin
                If Frm.Top + Frm.Height > Bottom - iMargin Then Frm.Height = Height - 2 * iMargin
            End If
            If Frm.Left < Left + iMargin Or Frm.Left + Frm.Width > Right - iMargin Then 'reset the left
                Frm.Left = Left + (Width - Frm.Width) \ 2
                If Frm.Left < Left + iMargin Then Frm.Left = Left + iMargin
                If Frm.Left + Frm.Width > Right - iMargin Then Frm.Width = Width - 2 * iMargin
            End If
            'save values from this form
            With MainDimensions
                ' Records the final size for other code reading MainDimensions.
                .CurrentWidth = Frm.Width
                .CurrentHeight = Frm.Height
            End With

            If gbBeta Then Frm.Text = Frm.Text & " (Beta)"
            For Each ctrl As Control In Frm.Controls
                ' The MdiClient area takes the form's back colour so the background behind child
                ' windows matches the form.
                If TypeOf ctrl Is MdiClient Then ctrl.BackColor = Frm.BackColor
            Next
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "LoadMainForm"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Saves bounds only in the Normal state, so minimised or maximised bounds do not replace the
    ''' restored size, and saves all ten recent-file slots as File1 to File10 under "Files", empty
    ''' ones included.
    ''' </summary>
    Friend Sub OnMainFormClose(ByRef Frm As Form, ByRef AppInfoTitle As String)

        'Save form size and position:
        If Frm.WindowState = FormWindowState.Normal Then
            SaveSetting(AppInfoTitle, "Settings", "MainLeft", Frm.Left.ToString)
            SaveSetting(AppInfoTitle, "Settings", "MainTop", Frm.Top.ToString)
            SaveSetting(AppInfoTitle, "Settings", "MainWidth", Frm.Width.ToString)
            SaveSetting(AppInfoTitle, "Settings", "MainHeight", Frm.Height.ToString)
        End If

        'save file names:
        For ix As Integer = 0 To sFileList.GetUpperBound(0)
            SaveSetting(AppInfoTitle, "Files", "File" & CStr(ix + 1), sFileList(ix))
        Next

    End Sub

    ''' <summary>
    ''' Applies the common sheet style: flat gridlines, a solid black focus frame, header colours
    ''' and fonts from EZQ_Color and EZQ_Font (imported at the top, hence the bare names), wrapping
    ''' bottom-centred column-header text, and data cells with the default back colour and input
    ''' font.
    ''' </summary>
    Friend Sub ApplySpreadTemplate_General(ByRef FPSpd As FpSpread, ByRef FPSheet As SheetView)

        Try
            With FPSheet
                'Gridlines:
                Dim YCellGridLine As New GridLine(GridLineType.Flat, EZQ_Color.Gridline)
                .HorizontalGridLine = YCellGridLine
                .VerticalGridLine = YCellGridLine
                FPSpd.FocusRenderer = New SolidFocusIndicatorRenderer(Color.Black, 2)
                .ShowRowSelector = True

                'Styles for column headers, row headers, and ancillary functions
                .SheetCorner.DefaultStyle.BackColor = Hdr_Back
                .RowHeader.DefaultStyle.BackColor = Hdr_Back
                .RowHeader.DefaultStyle.Font = HdrFontSmallBold
                .ColumnHeader.DefaultStyle.BackColor = Hdr_Back
                .ColumnHeader.DefaultStyle.Font = HdrFontBold
                ' One TextCellType object is shared by the header default style, the first header
                ' row and the sheet corner.
                Dim CT As New TextCellType
                CT.Multiline = True
                CT.WordWrap = True
                .ColumnHeader.DefaultStyle.CellType = CT
                Dim C As Cell
                If .ColumnHeaderRowCount > 0 Then
                    ' Only the first header row is styled cell by cell; other header rows rely on
                    ' the header's default style.
                    C = .ColumnHeader.Cells(0, 0, 0, .ColumnCount - 1)
                    C.VerticalAlignment = CellVerticalAlignment.Bottom
                    C.HorizontalAlignment = CellHorizontalAlignment.Center
                    C.CellType = CT
                    C.Font = OutputFontSmallBold
                    C = Nothing
                End If
                If .SheetCorner.RowCount > 0 And .SheetCorner.ColumnCount > 0 Then
                    C = .SheetCorner.Cells(0, 0)
                    C.VerticalAlignment = CellVerticalAlignment.Bottom
                    C.HorizontalAlignment = CellHorizontalAlignment.Center
                    C.CellType = CT
                    C.Font = OutputFontSmaller
                    C = Nothing
                End If

                ' Header rows are fitted after the wrapping cell type and fonts are set, since
                ' both affect the preferred height.
                For i As Integer = 0 To .ColumnHeaderRowCount - 1
                    .ColumnHeader.Rows(i).Height = .ColumnHeader.Rows(i).GetPreferredHeight()
                Next

                .DefaultStyle.BackColor = Data_Back
                .DefaultStyle.Font = InputFont

                For i As Integer = 0 To .ColumnCount - 1
                    ' The defaults are also written onto each column, so every column carries them
                    ' itself.
                    .Columns(i).BackColor = .DefaultStyle.BackColor
                    .Columns(i).Font = .DefaultStyle.Font
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next

            End With
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "ApplySpreadTemplate_General"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub


    ''' <summary>
    ''' Applies the general template, then sets the default row height to MaxHt plus 6 and gives
    ''' every row that height; with MaxHt at 20, every row becomes 26.
    ''' </summary>
    Friend Sub ApplySpreadTemplate_General_Data(ByRef FPSpd As FpSpread, ByRef FPSheet As SheetView)

        ApplySpreadTemplate_General(FPSpd, FPSheet)

        With FPSheet
            'Set the height of the rows
            'First set the preferred height of the default
            'For each row in layout, set the height equal to the default:
            Dim MaxHt As Single = 0.0
            For n As Integer = 0 To .RowCount - 1
                MaxHt = Math.Max(.Rows(n).Height, .Rows.Default.Height)
            Next
            .Rows.Default.Height = MaxHt + 6
            For n As Integer = 0 To .RowCount - 1
                .Rows(n).Height = .Rows.Default.Height
            Next
        End With
    End Sub


    ''' <summary>
    ''' Recomputes the Can flags of ContextMenuDataSpread from the registered sheet. Cut, copy,
    ''' delete and row insertion need a selection; paste also needs clipboard data, a missing data
    ''' object counting as zero formats; undo and redo follow the UndoManager; row edits need
    ''' AllowAddDeleteRows, and row deletion at least one row. Called by PrepareContextMenu and
    ''' after each recognised context action.
    ''' </summary>
    Friend Sub ChooseDataEditItems()

        Try
            With ContextMenuDataSpread
                .CanCut = .Sheet.SelectionCount > 0
                .CanCopy = .Sheet.SelectionCount > 0
                .CanPaste = .Sheet.SelectionCount > 0 And If(System.Windows.Forms.Clipboard.GetDataObject()?.GetFormats().Length, 0) > 0
                .CanDelete = .Sheet.SelectionCount > 0
                .CanUndo = .UnDoMgr.CanUndo
                .CanRedo = .UnDoMgr.CanRedo
                .CanDeleteRows = .Sheet.RowCount > 0 And .Sheet.SelectionCount > 0 And .AllowAddDeleteRows
                .CanInsertRows = .Sheet.SelectionCount > 0 And .AllowAddDeleteRows
            End With
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "ChooseDataEditItems"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Sub

    ''' <summary>
    ''' Relies on the strip's item order: 0 cut, 1 copy, 2 paste, 3 delete, 5 undo, 6 redo, 8 delete
    ''' rows, 9 insert rows, while items 4 and 7 are always disabled. Each item is visible only when
    ''' enabled, so the menu shows just the actions available now.
    ''' </summary>
    Friend Sub PrepareContextMenu()

        ChooseDataEditItems()
        With ContextMenuDataSpread
            .MenuStrip.Items(0).Enabled = .CanCut
            .MenuStrip.Items(1).Enabled = .CanCopy
            .MenuStrip.Items(2).Enabled = .CanPaste
            .MenuStrip.Items(3).Enabled = .CanDelete
            .MenuStrip.Items(4).Enabled = False
            .MenuStrip.Items(5).Enabled = .CanUndo
            .MenuStrip.Items(6).Enabled = .CanRedo
            .MenuStrip.Items(7).Enabled = False
            .MenuStrip.Items(8).Enabled = .CanDeleteRows
            .MenuStrip.Items(9).Enabled = .CanInsertRows
            For i As Integer = 0 To .MenuStrip.Items.Count - 1
                .MenuStrip.Items(i).Visible = .MenuStrip.Items(i).Enabled
            Next
        End With

    End Sub

    ''' <summary>
    ''' Delete, cut, copy and paste act on the sheet's selection, as the Edit menu does for other grids. Row
    ''' edits, undo and redo go through UnDoMgr so they can be undone. An unknown action skips the
    ''' refresh of the Can flags.
    ''' </summary>
    Friend Sub ContextMenuActionHandler(Action As String)

        Dim bActionSuccessful As Boolean = True

        With ContextMenuDataSpread
            Select Case Action.ToLower
                Case "delete"
                    ' Delete and copy act on the first selection range only, GetSelection(0).
                    .Sheet.ClearRange(.Sheet.GetSelection(0).Row, .Sheet.GetSelection(0).Column, .Sheet.GetSelection(0).RowCount, .Sheet.GetSelection(0).ColumnCount, True)
                Case "cut"
                    .Sheet.ClipboardCut()
                Case "copy"
                    .Sheet.ClipboardCopy(.Sheet.GetSelection(0))
                Case "paste"
                    If .AllowAddDeleteRows Then
                        ' Grows the sheet so the pasted block fits from the active row down: 5
                        ' clipboard rows, 10 sheet rows and active row 8 give 5 - 10 + 8 = 3 rows
                        ' added at the end, through the UndoManager so undo can remove them.
                        Dim RowsToAdd As Integer = RowsOnClipBoard() - .Sheet.RowCount + .Sheet.ActiveRowIndex
                        If RowsToAdd > 0 Then
                            Dim action1 As New AddRowsAction(.Sheet, .Sheet.RowCount, RowsToAdd)
                            .UnDoMgr.PerformUndoAction(action1)
                        End If
                    End If
                    .Sheet.ClipboardPaste(FarPoint.Win.Spread.ClipboardPasteOptions.Values)
                Case "undo"
                    .UnDoMgr.Undo()
                Case "redo"
                    .UnDoMgr.Redo()
                Case "deleterows"
                    Dim E As CellRange = .Sheet.GetSelection(0)
                    Dim Action1 = New RemoveRowsAction(.Sheet, E)
                    .UnDoMgr.PerformUndoAction(Action1)
                Case "insertrows"
                    Dim E As CellRange = .Sheet.GetSelection(0)
                    'if first row is row =1, cant insert as first row
                    Dim InsertRow As Integer = E.Row
                    ' With InsertAfterFirstRow, a selection starting at row 0 inserts at row 1
                    ' instead, keeping the first row in place.
                    If .InsertAfterFirstRow And InsertRow = 0 Then InsertRow += 1
                    Dim act1 = New AddRowsAction(.Sheet, InsertRow, E.RowCount)
                    .UnDoMgr.PerformUndoAction(act1)
                Case Else
                    bActionSuccessful = False
            End Select
        End With

        If bActionSuccessful Then ChooseDataEditItems()

    End Sub

    ''' <summary>
    ''' Counts line breaks in the clipboard text as rows: two lines each ending in a line break give
    ''' 2. Counting starts from a break found after position 0, so a break at the very start yields
    ''' 0, as does empty clipboard text.
    ''' </summary>
    Friend Function RowsOnClipBoard() As Integer

        Dim i As Integer = 0
        Dim s As String = My.Computer.Clipboard.GetText
        Dim ix As Integer = s.IndexOf(Environment.NewLine, 0)
        Do While ix > 0 And ix <= s.Length - 1
            i = i + 1
            ix = s.IndexOf(Environment.NewLine, ix + 1)
        Loop
        Return (i)

    End Function

    ''' <summary>
    ''' Copy, Cut and Delete availability from the active MDI child's focused control: a text box
    ''' needs selected text, a Spread control a selection, a DataGridView a selected cell; no active
    ''' child or any other control gives False.
    ''' </summary>
    Friend Function bEnableCopy_or_Cut_or_Delete(ByRef MDI_frm As Form) As Boolean

        Dim AF As Form 'Active Form
        AF = MDI_frm.ActiveMdiChild
        If IsNothing(AF) Then
            Return (False)
        ElseIf TypeOf AF.ActiveControl Is TextBox Then
            Dim TB As TextBox
            TB = CType(AF.ActiveControl, TextBox)
            Return (TB.SelectedText.Length > 0)
        ElseIf TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread Then
            Dim AS2 As FarPoint.Win.Spread.FpSpread
            AS2 = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
            Return (AS2.ActiveSheet.SelectionCount > 0)
        ElseIf TypeOf AF.ActiveControl Is DataGridView Then
            Dim DGV As DataGridView
            DGV = CType(AF.ActiveControl, DataGridView)
            Return (DGV.SelectedCells.Count > 0)
        Else
            Return (False)
        End If

    End Function

    ''' <summary>
    ''' Paste needs clipboard data of some format plus a target: any text box qualifies, while
    ''' Spread and DataGridView need a selection. When GetDataObject returns Nothing, ?. makes the
    ''' comparison Nothing, which If treats as False.
    ''' </summary>
    Friend Function bEnablePaste(ByRef MDI_frm As Form) As Boolean

        Dim AF As Form = MDI_frm.ActiveMdiChild

        If IsNothing(AF) Then
            Return (False)
        ElseIf My.Computer.Clipboard.GetDataObject?.GetFormats.Length > 0 Then
            If TypeOf AF.ActiveControl Is TextBox Then
                Return (True)
            ElseIf TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread Then
                Dim Acsht As FarPoint.Win.Spread.FpSpread = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
                Return (Acsht.ActiveSheet.SelectionCount > 0)
            ElseIf TypeOf AF.ActiveControl Is DataGridView Then
                Dim DGV As DataGridView
                DGV = CType(AF.ActiveControl, DataGridView)
                Return (DGV.SelectedCells.Count > 0)
            Else
                Return (False)
            End If
        Else
            Return (False)
        End If

    End Function

    Friend Function bEnablePrint() As Boolean

        'currently, this sub only passes an instruction to the MDI Parent's Print menu item to disable/enable if current form
        'prints to Spreadsheet via Fpspread control.

        Return (EnablePrintToXL)

    End Function

    Friend Function bEnablePrintXL() As Boolean

        'only enables print to XL if a Spread (page) has printable contents.

        Return (EnablePrintToXL)

    End Function

    ''' <summary>
    ''' Copy goes to the registered data spread when one is set, otherwise to the active child's
    ''' focused control; only the first selected Spread range is copied. Errors are ignored, as in
    ''' the other Edit handlers.
    ''' </summary>
    Friend Sub mnuEditCopy_Click_Handler(ByRef MDI_frm As Form)

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then

                'This works for a form containing an fpSpread control with a sheet in position 1 of sheets property:

                Dim AF As System.Windows.Forms.Form = MDI_frm.ActiveMdiChild
                If Not IsNothing(AF) Then
                    If Not IsNothing(AF.ActiveControl) Then
                        If TypeOf AF.ActiveControl Is TextBox Then
                            Dim TB As TextBox
                            TB = CType(AF.ActiveControl, TextBox)
                            System.Windows.Forms.Clipboard.SetText(TB.SelectedText)
                        ElseIf TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread Then
                            Dim AS2 As FarPoint.Win.Spread.FpSpread
                            AS2 = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
                            Dim Range1 As FarPoint.Win.Spread.Model.CellRange = AS2.ActiveSheet.GetSelection(0)
                            AS2.ActiveSheet.ClipboardCopy(Range1)
                        ElseIf TypeOf AF.ActiveControl Is DataGridView Then
                            Dim DGV As DataGridView
                            DGV = CType(AF.ActiveControl, DataGridView)
                            System.Windows.Forms.Clipboard.SetDataObject(DGV.GetClipboardContent)
                        End If
                    End If
                End If
            Else
                ContextMenuActionHandler("copy")
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' A text box loses its selected text; for a Spread control the values in the first selected
    ''' range are cleared directly in the sheet's data model.
    ''' </summary>
    Friend Sub mnuEditDelete_Click_Handler(ByRef MDI_frm As Form)

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then

                Dim AF As System.Windows.Forms.Form
                AF = MDI_frm.ActiveMdiChild
                If Not (IsNothing(AF)) Then
                    If Not (IsNothing(AF.ActiveControl)) Then
                        If TypeOf AF.ActiveControl Is TextBox Then
                            Dim TB As TextBox
                            TB = CType(AF.ActiveControl, TextBox)
                            TB.SelectedText = String.Empty
                        ElseIf TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread Then
                            Dim AS2 As FarPoint.Win.Spread.FpSpread
                            AS2 = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
                            Dim DM As FarPoint.Win.Spread.Model.IRangeSupport = CType(AS2.ActiveSheet.Models.Data, FarPoint.Win.Spread.Model.IRangeSupport)
                            Dim Range1 As FarPoint.Win.Spread.Model.CellRange = AS2.ActiveSheet.GetSelection(0)
                            DM.Clear(Range1.Row, Range1.Column, Range1.RowCount, Range1.ColumnCount)
                        End If
                    End If
                End If
            Else
                ContextMenuActionHandler("delete")
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' A text box's selection goes to the clipboard before it is removed; Spread controls use their
    ''' own cut.
    ''' </summary>
    Friend Sub mnuEditCut_Click_Handler(ByRef MDI_frm As Form)

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then

                Dim AF As System.Windows.Forms.Form = MDI_frm.ActiveMdiChild
                If Not IsNothing(AF) Then
                    If Not IsNothing(AF.ActiveControl) Then
                        If TypeOf AF.ActiveControl Is TextBox Then
                            Dim TB As TextBox
                            TB = CType(AF.ActiveControl, TextBox)
                            System.Windows.Forms.Clipboard.SetText(TB.SelectedText)
                            TB.SelectedText = ""
                        ElseIf TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread Then
                            Dim AS2 As FarPoint.Win.Spread.FpSpread
                            AS2 = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
                            AS2.ActiveSheet.ClipboardCut()
                        End If
                    End If
                End If
            Else
                ContextMenuActionHandler("cut")
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Without an active child the TypeOf tests throw, and the empty Catch absorbs it, so the
    ''' command does nothing.
    ''' </summary>
    Friend Sub mnuEditPaste_Click_Handler(ByRef MDI_frm As Form)

        Try

            If IsNothing(ContextMenuDataSpread.Sheet) Then

                Dim AF As System.Windows.Forms.Form = MDI_frm.ActiveMdiChild
                If TypeOf AF.ActiveControl Is TextBox Then
                    Dim TB As TextBox
                    TB = CType(AF.ActiveControl, TextBox)
                    TB.SelectedText = System.Windows.Forms.Clipboard.GetText()

                ElseIf (TypeOf AF.ActiveControl Is FarPoint.Win.Spread.FpSpread) Then
                    Dim AS2 As FarPoint.Win.Spread.FpSpread
                    AS2 = CType(AF.ActiveControl, FarPoint.Win.Spread.FpSpread)
                    ' Only values are pasted, not formatting.
                    AS2.ActiveSheet.ClipboardPaste(FarPoint.Win.Spread.ClipboardPasteOptions.Values)

                End If

            Else
                ContextMenuActionHandler("paste")
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Row insertion, row deletion, undo and redo exist only for the registered data spread; with
    ''' no sheet registered these handlers do nothing.
    ''' </summary>
    Friend Sub mnuEditInsertRows_Click_Handler()

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then
            Else
                ContextMenuActionHandler("insertrows")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub mnuEditDeleteRows_Click_Handler()

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then
            Else
                ContextMenuActionHandler("deleterows")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub mnuEditRedo_Click_Handler()

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then
            Else
                ContextMenuActionHandler("redo")
            End If
        Catch ex As Exception
        End Try

    End Sub

    Friend Sub mnuEditUndo_Click_Handler()

        Try
            If IsNothing(ContextMenuDataSpread.Sheet) Then
            Else
                ContextMenuActionHandler("undo")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Makes the picture box look translucent: it is hidden, the screen pixels beneath it are
    ''' copied into a bitmap used as its background, and the overlay image is drawn over that.
    ''' DoEvents lets the area repaint without the box before the copy. Any failure leaves the box
    ''' hidden.
    ''' </summary>
    Friend Sub OverlayBeta(ByRef Frm As Form, ByRef PictureBox As PictureBox)

        'this puts a translucent image over top of the screen, including warning text
        Try
            PictureBox.BorderStyle = BorderStyle.None
            PictureBox.Visible = False
            Application.DoEvents() 'make sure the picturebox is hidden before copying the background from the screen:
            Dim TheRectangle As Rectangle = PictureBox.Bounds
            Dim iLeft As Integer = Frm.Location.X + PictureBox.Left + 6
            Dim iTop As Integer = Frm.Top + PictureBox.Top + 3
            Dim j As Integer = 0
            Dim k As Integer = 0
            Dim Bmp As New Bitmap(TheRectangle.Width, TheRectangle.Height, Imaging.PixelFormat.Format32bppRgb)
            Dim grphx As Graphics = Graphics.FromImage(Bmp)
            grphx.CopyFromScreen(iLeft, iTop, j, k, TheRectangle.Size,
                                 CopyPixelOperation.SourceCopy)
            With PictureBox
                PictureBox.BackgroundImage = Bmp
                PictureBox.Image = My.Resources.Beta_overlay
                PictureBox.Visible = True
            End With
        Catch
            PictureBox.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Returns the t value where the area under the Student t density from 0 equals StopP/200, the
    ''' two-sided critical value for a confidence of StopP percent, rounded to three decimals; StopP
    ''' 95 targets an area of 0.475. DF is rounded to a whole number and 0 is returned for DF of 0
    ''' or less. StopP must stay below 100, since the area from 0 never reaches 0.5.
    ''' </summary>
    Friend Function StudentT(ByVal DF As Single, ByVal StopP As Single) As Single

        On Error GoTo L2

        StopP = StopP / 100 / 2
        DF = Int(DF + 0.5)
        If DF <= 0.0 Then
            StudentT = 0.0
            Exit Function
        End If

        'Initialize variables and specify the number of iterations (x):
        Dim P1 As Single = 0.0, X As Single = 6.0 'Number of iterations
        Dim H As Single
        ' The step starts at 1/2^6 when DF × sqrt((0.5 - p) / 1.5) exceeds 0.3 and at 1/2^3
        ' otherwise; EPS = 1/2^18 sets how fine the refinement goes.
        If DF * Math.Sqrt((0.5 - StopP) / 1.5) > 0.3 Then
            H = 6.0
        Else
            H = 3.0
        End If
        Dim D As Single = (1 / 2 ^ H)
        Dim EPS As Single = (1 / 2 ^ (3 * X))

        'Initialize variables
        Dim C1 As Single = -(1.0 + DF) / 2.0, Div1 As Single = Int(DF / 2.0), C As Single

        ' C is the density's normalising constant: its gamma-function ratio is built as a running
        ' product with i and j stepping down by one, and the starting factor depends on whether DF
        ' is even or odd, the odd case carrying the 1/π factor.
        If Div1 = DF / 2.0 Then
            C = 0.5 / Math.Sqrt(DF)
        Else
            C = 1.0 / Math.Sqrt(DF) / 3.141593
        End If
        'Calculate coefficient C
        Dim i As Single = (DF + 1.0) / 2.0 - 1.0, j As Single = DF / 2.0 - 1.0

        Do While i > 0.0 And j > 0.0
            C = C * i / j
            i = i - 1.0
            j = j - 1.0
        Loop
        'Calculate P(t)
        P1 = 0.0
        Dim TT As Single = -D / 2.0
        Dim P0 As Single, PX As Single

        ' Midpoint rule: TT moves to the centre of each step, and the density there times D is
        ' added until the accumulated area reaches the target.
        Do While P1 < StopP
            TT = TT + D
            P1 = P1 + (1.0 + TT * TT / DF) ^ C1 * C * D
        Loop

        'Calculate T1:
        P0 = Math.Abs(P1 - StopP)     '|P(t)-p|-- current deviation from P(t)
        PX = TT + D / 2.0     'The predicted value

        ' Refinement: a step that overshot is taken back, the step is halved and added again, and
        ' PX keeps the point with the smallest deviation seen, until D falls to EPS.
        Do While D > EPS
            Dim PNEW As Single = Math.Abs(P1 - StopP)      '|P(t)-p|-- new difference deviation from P(t), given PX +- D/2
            If PNEW < P0 Then      'adjust T1 to achieve smallest difference (e.g., smaller deviation than what we originally had)
                P0 = PNEW
                PX = TT + D / 2.0
            End If
            If P1 = StopP Then
                D = 0.0
            Else
                If P1 > StopP Then      'go to left side of bell shaped curve
                    P1 = P1 - (1.0 + TT * TT / DF) ^ C1 * C * D     'decrement by deviation * (interval width)
                    TT = TT - D / 2.0     'decrement by half of interval width
                Else
                    TT = TT + D / 2.0     'if we're on the left side, increment by half the interval width
                End If
                D = D / 2.0     'divide the interval by 2 to get close to PX
                TT = TT + D / 2.0     'increment
                P1 = P1 + (1.0 + TT * TT / DF) ^ C1 * C * D
            End If
        Loop

        'Result StudentT:
        StudentT = Int(PX * 1000 + 0.5) / 1000
' Normal exit; the error handler resumes here, so after an error the function returns whatever
' StudentT held, 0 if nothing was assigned.
L0:
        On Error Resume Next
        Exit Function
        On Error GoTo 0
L2:
        With Err()
            Dim s As String = .Description
            Dim n As Integer = .Number
            Dim p As Object = "StudentT"
            Display_Error(s, n, p)
            .Number = n
            .Description = s
        End With
        Resume L0

    End Function

    ''' <summary>
    ''' Returns the cumulative F probability, the area from 0 to F, for DF1 and DF2 degrees of
    ''' freedom as a percentage with one decimal, capped at 99.9. Degrees of freedom of 0 or less,
    ''' or an F of 0, return 0; an F of 10000 or more returns 99.9 without integrating. An exception
    ''' returns 0 after the error is shown.
    ''' </summary>
    Friend Function FCumP(ByVal DF1 As Integer, ByVal DF2 As Integer, ByVal F As Single) As Single

        'Prevent process from locking up
        Try
            If DF1 <= 0 Or DF2 <= 0 Or F = 0 Then Return (0.0!)
            If F >= 10000 Then Return (99.9!)

            Dim X As Single, K As Single, I As Single, H As Single, J As Single, E As Single, H1 As Single
            'M1 and M2 are the test values of DF1 and DF2, carefully selected to avoid problem of adding zillions of numbers.
            Dim M1 As Integer = DF1
            Dim M2 As Integer = DF2
            ' Pi holds the square root of π, the value of Γ(1/2) that the half-integer cases of
            ' the constant need.
            Dim Pi As Single = Math.Sqrt(Math.PI)
            Dim Flag As Boolean = False      'F distribution flag
            ' The smaller degrees of freedom go first, so the roles are swapped with X = 1/F and
            ' the result is complemented at the end, using P(F(d1,d2) ≤ f) = 1 - P(F(d2,d1) ≤
            ' 1/f).
            If M1 > M2 Then      'Swap DF1 and DF2 for convenience
                M1 = DF2
                M2 = DF1
                X = 1 / F
                Flag = True
            Else
                X = F
            End If
            ' Capping M2 at 800 limits how many factors are multiplied into K below.
            If M2 > 800 Then M2 = 800
            Dim Z As Single = M1 / M2
            Dim M1H As Single = M1 / 2
            Dim M2H As Single = M2 / 2
            Dim S As Single = M1H + M2H
            ' K becomes the F density's constant through gamma-function ratios multiplied term by
            ' term; √π factors are applied according to whether M1/2, M2/2 and their sum are whole
            ' numbers.
            If Math.Floor(S) = S Then
                K = 1
            Else
                K = Pi
            End If
            If Not Math.Floor(M1H) = M1H Then K = K / Pi
            If Not Math.Floor(M2H) = M2H Then K = K / Pi
            Dim S1 As Single = S - 1
            Dim M1H2 As Single = M1H - 1
            Dim M2H1 As Single = M2H - 1
            Do While M1H2 > 0
                K = K * Z * S1 / M1H2 / M2H1
                S1 = S1 - 1
                M1H2 = M1H2 - 1
                M2H1 = M2H1 - 1
            Loop
            K = K * Z ^ (M1H2 + 1)
            Do While M2H1 > 0
                K = K * S1 / M2H1
                S1 = S1 - 1
                M2H1 = M2H1 - 1
            Loop
            Do While S1 > 0
                K = K * S1
                S1 = S1 - 1
            Loop
            Dim II As Single = 0
            Dim ITEST As Single = 0
            Dim TEST As Boolean = True
            ' For M1 > 1 the density is integrated from 0 to X by the midpoint rule, starting with
            ' step 0.02 and widening it by 4% per step once 0.9 of the area is covered; the last
            ' step is cut to end exactly at X, and integration stops early once the area passes
            ' 0.999.
            If M1 > 1 Then
                I = M1H - 1
                H = 0.02
                H1 = H / 2
                Do While TEST And II < 0.9990001
                    If II > 0.9 Then
                        H = H * 1.04!
                        H1 = H / 2
                    End If
                    If (ITEST + H) > X Then
                        H = X - ITEST
                        H1 = H / 2
                        TEST = False
                    End If
                    ITEST = ITEST + H1
                    J = K * ITEST ^ I / (1 + Z * ITEST) ^ M1H
                    E = (1 + Z * ITEST) ^ M2H
                    II = II + J / E * H
                    ITEST = ITEST + H1
                Loop
            Else
                ' For M1 = 1 the density is unbounded at 0, so the variable becomes its square
                ' root (X turns into √X and K doubles) and the smooth integrand is stepped from
                ' 0.05, widening by 5% per step.
                K = 2 * K
                X = Math.Sqrt(X)
                H = 0.05
                H1 = H / 2
                Do While TEST And II < 0.9990001!
                    If II > 0.9! Then
                        H = H * 1.05!
                        H1 = H / 2
                    End If
                    If (ITEST + H) > X Then
                        H = X - ITEST
                        H1 = H / 2
                        TEST = False
                    End If
                    ITEST = ITEST + H1
                    II = II + K / (1 + Z * ITEST * ITEST) ^ S * H
                    ITEST = ITEST + H1
                Loop
            End If
            If Flag Then II = 1 - II
            If (II < 0.999) Then
                ' Percent with one decimal: an area of 0.9523 gives Floor(952.3 + 0.5) / 10 =
                ' 95.2.
                FCumP = Math.Floor(1000 * II + 0.5!) / 10
            Else
                FCumP = 99.9!
            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            With Err()
                Dim n As Integer = .Number
                Dim p As Object = "FCumP"
                Display_Error(msg, n, p)
                .Number = n
            End With
        End Try

    End Function

    ''' <summary>
    ''' Excel objects and names for the workbook that holds the graphs; bPrepare_XLRouter_form
    ''' leaves sWkBk out of the print targets.
    ''' </summary>
    Friend Structure GrfNames
        Dim sWkSht As String
        Dim sWkBk As String
        Dim WkBk As Excel.Workbook
        Dim WkSht As Excel.Worksheet
        Dim Chart As Excel.Chart
    End Structure

    ''' <summary>
    ''' The preferred sizes serve as defaults and minimum in LoadMainForm; the current sizes record
    ''' what it finally set.
    ''' </summary>
    Friend Structure MainDim
        Dim PreferredWidth As Integer
        Dim PreferredHeight As Integer
        Dim CurrentWidth As Integer
        Dim CurrentHeight As Integer
    End Structure

    ''' <summary>
    ''' In ReturnTab(0) only Indx is used, as the count of pending entries; entries from 1 upward
    ''' give the caption and default worksheet name that ShowTab restores.
    ''' </summary>
    Friend Structure ReturnTab_struct
        Dim Indx As Integer
        Dim Title As String
        Dim DefaultWSname As String
    End Structure

    ''' <summary>
    ''' The data spread registered for context editing. A Sheet of Nothing means none is registered,
    ''' which sends the Edit menu handlers to the active control instead. ChooseDataEditItems fills
    ''' the Can flags and PrepareContextMenu reads them.
    ''' </summary>
    Public Structure CtxMnu
        Dim MenuStrip As ContextMenuStrip
        Dim Sheet As FarPoint.Win.Spread.SheetView
        Dim UnDoMgr As FarPoint.Win.Spread.UndoRedo.UndoManager
        Dim AllowAddDeleteRows As Boolean
        Dim InsertAfterFirstRow As Boolean
        Dim CanCut As Boolean
        Dim CanCopy As Boolean
        Dim CanPaste As Boolean
        Dim CanDelete As Boolean
        Dim CanUndo As Boolean
        Dim CanRedo As Boolean
        Dim CanDeleteRows As Boolean
        Dim CanInsertRows As Boolean
    End Structure

    ''' <summary>
    ''' One entry per workbook added to Excel; bClose holds the workbook's Saved flag at the time it
    ''' was recorded.
    ''' </summary>
    Friend Structure FLST
        Dim sFile As String
        Dim sPath As String
        Dim bClose As Boolean
        Dim bSaved As Boolean
        Dim bInvisible As Boolean
    End Structure

    Friend Structure Flags
        Dim NeedToSave As Boolean
        Dim OKToSave As Boolean
        Dim ReadAgain As Boolean
        Dim RegressAgain As Boolean
        Dim CorrAgain As Boolean
        Dim NeedToSample As Boolean
    End Structure

    ''' <summary>
    ''' bCreateNewEZQFile is set by NewFileSelectionHandler: True when the user starts a new file,
    ''' False when an existing one is opened.
    ''' </summary>
    Friend Structure App_General_Information
        Dim bAppUsesEZQFile As Boolean
        Dim bCreateNewEZQFile As Boolean
    End Structure

    ''' <summary>
    ''' Undoable row removal for the Spread UndoManager. The rows' values are copied into a scratch
    ''' SheetView before removal, and Undo inserts the same number of rows at the same index and
    ''' writes the values back. Only cell values are kept, not formatting.
    ''' </summary>
    Public Class RemoveRowsAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        Private SheetView As SheetView
        Private SV As SheetView
        Private CR As FarPoint.Win.Spread.Model.CellRange

        'Constructor
        Sub New(ByRef SheetView As SheetView, ByRef CR As FarPoint.Win.Spread.Model.CellRange)
            Me.SheetView = SheetView
            Me.CR = CR
        End Sub

        'PerformUndoAction method
        Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            ' The UndoManager passes the SpreadView as sender; anything else makes the action fail
            ' without changes.
            Dim s As SpreadView = TryCast(sender, SpreadView)

            If s Is Nothing Then
                Return False
            End If

            If Me.SheetView Is Nothing Then
                Me.SheetView = s.GetSheetView()
            End If

            ' The snapshot has to come before RemoveRows, because afterwards the values are gone.
            If SaveUndoState() Then
                If SheetView IsNot Nothing Then
                    SheetView.RemoveRows(CR.Row, CR.RowCount)
                    Return True
                End If
            End If

            Return False
        End Function

        'SaveUndoState method
        Protected Overrides Function SaveUndoState() As Boolean
            If SheetView IsNot Nothing Then
                SV = New SheetView()
                ' The range is re-read from the sheet's current first selection, replacing the one
                ' given to the constructor, so the rows removed are those selected when the action
                ' runs.
                CR = SheetView.GetSelection(0)
                SV.RowCount = CR.RowCount
                SV.ColumnCount = SheetView.ColumnCount
                For i As Integer = 0 To SV.RowCount - 1
                    For j As Integer = 0 To SV.ColumnCount - 1
                        SV.Cells(i, j).Value = SheetView.Cells(i + CR.Row, j).Value
                    Next j
                Next i
                Return True
            End If
            Return False
        End Function

        'Undo method
        Overrides Function Undo(ByVal sender As Object) As Boolean
            ' CR stays Nothing only when no state was saved, leaving nothing to restore.
            If CR Is Nothing Then
                Return False
            End If

            Dim s As SpreadView = TryCast(sender, SpreadView)
            If s Is Nothing Then
                Return False
            End If

            SheetView.AddRows(CR.Row, CR.RowCount)

            For i As Integer = 0 To SV.RowCount - 1
                For j As Integer = 0 To SV.ColumnCount - 1
                    SheetView.Cells(i + CR.Row, j).Value = SV.Cells(i, j).Value
                Next j
            Next i

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Undoable row insertion: RowsToAdd rows are added at Row, and Undo removes the same count at
    ''' the same index. No values are saved, because the rows added start empty.
    ''' </summary>
    Public Class AddRowsAction
        Inherits FarPoint.Win.Spread.UndoRedo.UndoAction

        Private SheetView As SheetView
        Private RowsAdded As Integer
        Private RowIndex As Integer
        Private CR As FarPoint.Win.Spread.Model.CellRange

        'Constructor
        Sub New(ByRef SheetView As SheetView, ByVal Row As Integer, ByVal RowsToAdd As Integer)
            Me.SheetView = SheetView
            RowIndex = Row
            RowsAdded = RowsToAdd
        End Sub

        'PerformUndoAction method
        Overrides Function PerformUndoAction(ByVal sender As Object) As Boolean
            Dim s As SpreadView = TryCast(sender, SpreadView)
            If s Is Nothing Then
                Return False
            End If
            If Me.SheetView Is Nothing Then
                Me.SheetView = s.GetSheetView()
            End If
            If SaveUndoState() Then
                If SheetView IsNot Nothing Then
                    SheetView.AddRows(RowIndex, RowsAdded)
                    Return True
                End If
            End If
            Return False
        End Function

        'SaveUndoState method
        Protected Overrides Function SaveUndoState() As Boolean
            ' CR only marks that the action ran; Undo checks it, then removes by RowIndex and
            ' RowsAdded.
            If SheetView IsNot Nothing Then
                CR = New CellRange(RowIndex, 0, RowsAdded, -1)
            End If

            ' When no sheet was found, CR stays Nothing and PerformUndoAction reports failure.
            Return CR IsNot Nothing
        End Function

        'Undo method
        Overrides Function Undo(ByVal sender As Object) As Boolean
            Dim s As SpreadView = TryCast(sender, SpreadView)

            If s Is Nothing Then
                Return False
            End If
            If CR Is Nothing Then
                Return False
            End If

            SheetView.RemoveRows(RowIndex, RowsAdded)

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Colour palette shared by the forms; the Imports at the top of the file let its members be
    ''' used unqualified, as ApplySpreadTemplate_General does.
    ''' </summary>
    Friend Structure EZQ_Color
        Public Shared Hdr_Back As Color = Color.LightGray
        Public Shared Input_Back As Color = Color.WhiteSmoke
        Public Shared Input_Fore As Color = Color.Black
        Public Shared Input_Fore_Special As Color = Color.Firebrick
        Public Shared Input_Back_Inactive As Color = Color.Gainsboro
        Public Shared Input_Back_HiLite As Color = Color.LightSalmon
        Public Shared Data_Back As Color = Color.WhiteSmoke
        Public Shared Info_Back As Color = Color.WhiteSmoke
        Public Shared Gridline As Color = Color.Gray
        Public Shared GridlineLight As Color = Color.LightGray
        Public Shared GrayAreaBack_Spread As Color = SystemColors.Control
        Public Shared Graph_Back As Color = Color.WhiteSmoke
        Public Shared Highlight_Back As Color = Color.Silver
        Public Shared Red As Color = Color.Red
    End Structure

    ''' <summary>
    ''' Shared fonts sized in pixels through GraphicsUnit.Pixel, so their height does not go through
    ''' a point-to-pixel conversion.
    ''' </summary>
    Friend Structure EZQ_Font
        Public Shared Title As Font = New Font("Arial", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared TitleBold As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Shared HdrFont As Font = New Font("Arial", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared HdrFontBold As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Shared HdrFontSmall As Font = New Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared HdrFontSmallBold As Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        ''' <summary>
        ''' Shared field initialisers run in declaration order, so these aliases must stay below the
        ''' fonts they refer to; they share the same Font objects rather than copies.
        ''' </summary>
        Public Shared RowAndColTitleFont As Font = HdrFont
        Public Shared RowAndColTitleFontBold As Font = HdrFontBold
        Public Shared InputFont As Font = New Font("Microsoft Sans Serif", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared InputFontBold As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Shared InputFontSmall As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared OutputFont As Font = New Font("Microsoft Sans Serif", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared OutputFontBold As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Shared OutputFontSmall As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared OutputFontSmallBold As Font = New Font("Microsoft Sans Serif", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Public Shared OutputFontSmaller As Font = New Font("Microsoft Sans Serif", 13, FontStyle.Regular, GraphicsUnit.Pixel)
        Public Shared OutputFontSmallerBold As Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Pixel)
    End Structure

End Module
