' Lets the user mark a range in Excel and writes where it is into one row of the Selection_Amounts
' grid. When the form is shown, it hooks SelectionChange on the active sheet and SheetActivate on
' the Excel application. Each selection fills the labels, including hidden ones that hold the
' column letter, the first and last row and the first cell's text. Each sheet activation moves the
' selection hook to the new sheet. OK copies the hidden values into the grid row named by
' lblhidden_SpdRow, while Cancel writes nothing. Both buttons re-enable the grid and close the
' form, and FormClosed removes the handlers from the active sheet and the application.
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports EZQuantS.EZQ_Common
Imports EZQuantS.ValidToken
Imports EZQuantS.Module1
Imports EZQuantS.Number_Functions

Public Class Msg_form_SetRange

    ''' <summary>
    ''' Kept in fields so the handlers attached in Shown can be detached later in
    ''' XL_AnySheetActivated and FormClosed.
    ''' </summary>
    Friend Event_Delegate_RangeChanged As Excel.DocEvents_SelectionChangeEventHandler
    Friend Event_Delegate_AnySheetActivated As Excel.AppEvents_SheetActivateEventHandler

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblWorkBook_Name.Text = String.Empty
        Me.lblWorkSheet_Name.Text = String.Empty

        Me.lblSelection_Range.Text = String.Empty
        Me.lblNumRows_Rows.Text = String.Empty

        ' The hidden labels start empty, so OK writes nothing to the grid until at least one
        ' selection has been reported.
        Me.lblhidden_Col.Text = String.Empty
        Me.lblhidden_Row1.Text = String.Empty
        Me.lblhidden_Row2.Text = String.Empty
        Me.lblhidden_ColTitle.Text = String.Empty

        ' The Excel hooks are attached only once the form is displayed, not in the constructor.
        AddHandler Me.Shown, AddressOf Msg_form_SetRange_Shown
    End Sub

    Private Sub btnSelectionCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectionCancel.Click
        Try
            With EZQforms.Selection_Amounts
                ' The ?. operator skips BringToFront when the Excel window handle does not map to
                ' a .NET control.
                Control.FromHandle(New IntPtr(MyExcel.Hwnd))?.BringToFront()
                ' Sends Escape to Excel and waits for it to be processed before the grid is
                ' re-enabled.
                MyExcel.Application.SendKeys("{ESC}", True)
                .spdExcelFileFields.Enabled = True '0 - turn spreadsheet back on
            End With
            EZQforms.Main.BringToFront()
        Catch ex As Exception
            Dim ErrString As String = ex.Message
            Display_Error(ErrString, Err.Number, "Msg_form_select.btnSelectionCancel_Click")
        End Try
        Me.Close()
    End Sub

    Private Sub btnSelectionOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectionOK.Click

        Dim Indx As Integer
        Try
            With EZQforms.Selection_Amounts
                Control.FromHandle(New IntPtr(MyExcel.Hwnd))?.BringToFront()
                MyExcel.Application.SendKeys("{ESC}", True)
                .spdExcelFileFields.Enabled = True '0 - turn spreadsheet back on
            End With
            EZQforms.Main.BringToFront()

            'Assign Returned Values if the range is selected 
            If String.IsNullOrEmpty(Me.lblhidden_Col.Text) Or String.IsNullOrEmpty(Me.lblhidden_Row1.Text) Or String.IsNullOrEmpty(Me.lblhidden_Row2.Text) Then Exit Try

            With EZQforms.Selection_Amounts.spdExcelFileFields.ActiveSheet()
                ' Val of an empty or non-numeric label gives 0, which makes grid row 0 the target.
                Indx = CInt(Val(Me.lblhidden_SpdRow.Text))
                .Cells(Indx, 9).Text = Me.lblWorkBook_Name.Text  'selected WB 
                .Cells(Indx, 8).Text = Me.lblWorkSheet_Name.Text 'selected WS 
                ' Columns 4, 5 and 6 receive the column letter, first row and last row, and column
                ' 10 receives the first cell's text.
                .Cells(Indx, 4).Text = Me.lblhidden_Col.Text
                .Cells(Indx, 5).Text = Me.lblhidden_Row1.Text
                .Cells(Indx, 6).Text = Me.lblhidden_Row2.Text
                .Cells(Indx, 10).Text = Me.lblhidden_ColTitle.Text
                ' When the first row holds headings, column 3 always takes the first cell's text.
                ' Otherwise, column 3 is filled from column 11 only if it is blank.
                If ImportFile.FirstRowIsHeadings Then
                    .Cells(Indx, 3).Text = .Cells(Indx, 10).Text
                Else
                    If String.IsNullOrEmpty(.Cells(Indx, 3).Text) Then .Cells(Indx, 3).Text = .Cells(Indx, 11).Text
                End If
            End With

        Catch ex As Exception
            Dim ErrString As String = ex.Message
            Display_Error(ErrString, Err.Number, "Msg_form_select.btnSelectionOK_Click")
        End Try
        ' Close runs even after an error, so FormClosed always re-enables the grid and unhooks the
        ' events.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Follows the selection in Excel: the active sheet reports each selection change and Excel
    ''' reports each sheet that becomes active. FormClosed detaches both.
    ''' </summary>
    Private Sub Msg_form_SetRange_Shown(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Event_Delegate_RangeChanged = New Excel.DocEvents_SelectionChangeEventHandler(AddressOf XL_RangeChanged)
            Event_Delegate_AnySheetActivated = New Excel.AppEvents_SheetActivateEventHandler(AddressOf XL_AnySheetActivated)
            ' Only the sheet active at this moment is hooked; sheets activated later are hooked
            ' through XL_AnySheetActivated.
            AddHandler CType(MyExcel.ActiveSheet, Excel.DocEvents_Event).SelectionChange, Event_Delegate_RangeChanged
            AddHandler CType(MyExcel, Excel.AppEvents_Event).SheetActivate, Event_Delegate_AnySheetActivated
            Dim Sht As Excel.Worksheet = CType(MyExcel.ActiveSheet, Excel.Worksheet)
            Me.lblWorkBook_Name.Text = CType(Sht.Parent, Excel.Workbook).Name
            Me.lblWorkSheet_Name.Text = Sht.Name
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Msg_form_SetRange_Shown")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the marked range and keeps its column, first and last row and first cell's text for
    ''' OK.
    ''' </summary>
    Private Sub XL_RangeChanged(ByVal Target As Excel.Range)
        Try
            Me.lblWorkBook_Name.Text = CType(Target.Worksheet.Parent, Excel.Workbook).Name
            Me.lblWorkSheet_Name.Text = Target.Worksheet.Name
            ' Address(False, False) gives a relative A1 reference without dollar signs.
            Me.lblSelection_Range.Text = CStr(Target.Address(False, False))
            Me.lblNumRows_Rows.Text = Target.Rows.Count.ToString
            Me.lblhidden_Col.Text = XLColHead_NumberToAlpha(Target.Column)
            Me.lblhidden_Row1.Text = Target.Row.ToString
            ' For a selection B2:B10, Row is 2 and Rows.Count is 9, so the last row is 2 + 9 - 1 =
            ' 10.
            Me.lblhidden_Row2.Text = (Target.Row + Target.Rows.Count - 1).ToString
            ' Cells(1, 1) is the top-left cell of the selection, and its displayed text is kept.
            Me.lblhidden_ColTitle.Text = CStr(CType(Target.Cells(1, 1), Excel.Range).Text)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Msg_form_SetRange.XL_RangeChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selection handler to the sheet that became active.
    ''' </summary>
    Private Sub XL_AnySheetActivated(ByVal Sh As Object)
        Try
            ' Clears the hook from every worksheet of every open workbook, so that afterwards only
            ' the newly active sheet raises XL_RangeChanged.
            For Each WB As Excel.Workbook In MyExcel.Workbooks
                For Each Sht As Excel.Worksheet In WB.Worksheets
                    RemoveHandler CType(Sht, Excel.DocEvents_Event).SelectionChange, Event_Delegate_RangeChanged
                Next
            Next
            AddHandler CType(Sh, Excel.DocEvents_Event).SelectionChange, Event_Delegate_RangeChanged
            Me.lblWorkBook_Name.Text = CType(CType(Sh, Excel.Worksheet).Parent, Excel.Workbook).Name
            Me.lblWorkSheet_Name.Text = CType(Sh, Excel.Worksheet).Name
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Msg_form_SetRange.XL_AnySheetActivated")
        End Try
    End Sub

    Private Sub Msg_form_SetRange_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared reference to this form that EZQforms holds.
        EZQforms.XL_RangeMsg = Nothing
        ' Guarded because the grid form may already be gone when this form closes.
        If EZQforms.Selection_Amounts IsNot Nothing Then EZQforms.Selection_Amounts.spdExcelFileFields.Enabled = True
        'Event_Delegate_RangeChanged.
        Dim DocumentEvents_Class As Type = GetType(Microsoft.Office.Interop.Excel.DocEvents_Event)
        ' Mono has no ComAwareEventInfo; the interop event interfaces are used directly.
        RemoveHandler CType(MyExcel.ActiveSheet, Microsoft.Office.Interop.Excel.DocEvents_Event).SelectionChange, Event_Delegate_RangeChanged
        'Event_Delegate_AnySheetActivated
        Dim AppEvents_Class As Type = GetType(Microsoft.Office.Interop.Excel.AppEvents_Event)
        ' Unhooks the application-level handler so Excel stops calling into the closed form.
        RemoveHandler CType(MyExcel, Microsoft.Office.Interop.Excel.AppEvents_Event).SheetActivate, Event_Delegate_AnySheetActivated
    End Sub

End Class
