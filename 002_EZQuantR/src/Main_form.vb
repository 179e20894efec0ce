' Main window of the regression application: it routes File, Edit and Help menu clicks to shared
' module routines, and each toolbar button calls the matching menu handler. A timer tick keeps
' enforcing the remembered window size, writes the date and time to the status strip, and
' recomputes which menu items and buttons are enabled. That state depends on whether child windows
' exist, on the save flags, and on what the context data spread allows. The ResizeBegin, ResizeEnd
' and SizeChanged handlers share Resizing_in_progress, so only user drags and construction update
' the remembered size. Files open either through a selection routine or straight from sEZQFile(0),
' which the recent-files items fill in.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.CalcEngine

Friend Class Main_form
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts True so that size changes made while the constructor loads the form are recorded as
    ''' the current dimensions; after that it is True only between ResizeBegin and ResizeEnd.
    ''' </summary>
    Dim Resizing_in_progress As Boolean = True

    Public Sub New()

        Me.InitializeComponent()

        ' The preferred size is assigned before the shared load routine runs.
        MainDimensions.PreferredWidth = 760
        MainDimensions.PreferredHeight = 720

        EZQ_Common.LoadMainForm(Me, My.Application.Info.Title)

        ' Cleared after loading, so later size changes made by code, including the timer's own
        ' corrections, are not saved as the remembered size.
        Resizing_in_progress = False

        ' While this flag is True the timer disables the main menu and toolbar on every tick, so
        ' clearing it makes them usable.
        Deactivate_MainForm_Tool_Edit_strips = False
    End Sub
    ''' <summary>
    ''' Creates the initial open window only after the main window is visible and keeps it in
    ''' EZQforms.InitOpen; any error is shown in a dialog instead of being raised.
    ''' </summary>
    Private Sub Main_form_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown


        Try
            EZQforms.InitOpen = New InitOpen_form
            EZQforms.InitOpen.Show()

        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try

    End Sub

    Private Sub frmMain_FormClosing(eventSender As Object, eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Application.OpenForms includes this form, so the question is asked only when at least
        ' one other form is open; answering No sets Cancel to True and keeps the application
        ' running.
        If Application.OpenForms.Count > 1 Then

            eventArgs.Cancel = (Display_Dialog("Exit EZ-Quant?",
                         "EZ-Quant Regression Analysis", "/y/N") = Windows.Forms.DialogResult.No)

        End If

    End Sub
    Private Sub Main_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Any error from the shared close routine is swallowed because the window is already
            ' closed.
            OnMainFormClose(Me, My.Application.Info.Title)
        Catch
        End Try

    End Sub

    Friend Sub mnuFileNew_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuFileNew.Click

        Try

            NewFileSelectionHandler("Reg")

        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try


    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click

        Try
            mnuFileNew_Click(NewToolStripButton, New EventArgs())
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try

    End Sub
    Friend Sub mnuFileOpen_Click(sender As Object, e As EventArgs) Handles mnuFileOpen.Click

        Try

            ' An empty first entry sends the user through the file selection routine; a filled
            ' entry, for example one set by a recent-files click, is opened directly.
            If String.IsNullOrEmpty(sEZQFile(0)) Then

                ExistingFileSelectionHandler("Reg", "")

            Else
                mnuFileOpen_Click_Handler(sEZQFile(0))

            End If

        Catch ex As Exception

            Display_Dialog(ex.Message, " ", "/O")

        End Try

    End Sub
    ''' <summary>
    ''' sFile is ByRef, so when the caller passes sEZQFile(0) and the file is rejected, that entry
    ''' is cleared and the next Open goes back to the selection routine.
    ''' </summary>
    Friend Sub mnuFileOpen_Click_Handler(ByRef sFile As String)

        Try

            If bIsEzqFile(sFile) Then

                ' History and the file-use flags change only when the application form starts
                ' successfully; a failed start leaves them as they were.
                If Initiate_App_Form(False) Then

                    AddFileToHistory()
                    ShowHistoryList()


                    App_Gen_Inf.bAppUsesEZQFile = True
                    App_Gen_Inf.bCreateNewEZQFile = False

                End If

            Else
                sFile = String.Empty

            End If

        Catch ex As Exception

            Display_Dialog(ex.Message, " ", "/O")

        End Try

    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
        Try
            mnuFileOpen_Click(OpenToolStripButton, New EventArgs())
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try

    End Sub
    Private Sub mnuFileSaveAs_Click(sender As Object, e As EventArgs) Handles mnuFileSaveAs.Click
        Try
            Save_EZQ_Regression_File(True)

        Catch

        End Try
    End Sub
    Private Sub mnuFileSave_Click(sender As Object, e As EventArgs) Handles mnuFileSave.Click
        Try
            Save_EZQ_Regression_File(False)

        Catch

        End Try

    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click

        Try

            mnuFileSave_Click(SaveToolStripButton, New EventArgs())

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Each of the first four history items passes itself and its caption to the shared handler.
    ''' </summary>
    Private Sub mnuFileHistory_0_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_0.Click


        Try

            mnuFileHistory_Click_Handler(mnuFileHistory_0, mnuFileHistory_0.Text)


        Catch

        End Try

    End Sub
    Private Sub mnuFileHistory_1_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_1.Click


        Try

            mnuFileHistory_Click_Handler(mnuFileHistory_1, mnuFileHistory_1.Text)


        Catch

        End Try

    End Sub
    Private Sub mnuFileHistory_2_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_2.Click

        Try

            mnuFileHistory_Click_Handler(mnuFileHistory_2, mnuFileHistory_2.Text)


        Catch

        End Try

    End Sub
    Private Sub mnuFileHistory_3_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_3.Click

        Try

            mnuFileHistory_Click_Handler(mnuFileHistory_3, mnuFileHistory_3.Text)


        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Items 4 to 9 share one handler and identify themselves through sender.
    ''' </summary>
    Private Sub mnuFileHistory_4_9_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_4.Click, mnuFileHistory_5.Click, mnuFileHistory_6.Click, mnuFileHistory_7.Click, mnuFileHistory_8.Click, mnuFileHistory_9.Click

        Try

            mnuFileHistory_Click_Handler(sender, CType(sender, ToolStripMenuItem).Text)


        Catch

        End Try

    End Sub
    Private Sub mnuFileHistory_Click_Handler(ByVal Obj As Object, ByVal FileName As String)

        Dim sString = FileName
        ' The start index is Length minus (trimmed length minus 4), which is never below 4. A
        ' 16-character caption with no outer spaces keeps its last 12 characters, dropping a
        ' 4-character prefix. Captions with fewer than four non-space characters make Substring
        ' throw, and the calling click handler swallows that.
        sEZQFile(0) = sString.Substring(Math.Max(sString.Length - (sString.Trim.Length - 4), 0)).Trim
        sString = Nothing
        ' sEZQFile(0) is filled before the open call, so mnuFileOpen_Click takes its direct-open
        ' branch instead of showing the selection routine.
        AddFileToHistory()
        ShowHistoryList()

        mnuFileOpen_Click(Obj, New EventArgs())

    End Sub
    Friend Sub mnuFileExit_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuFileExit.Click

        Try
            Me.Close()
        Catch
        End Try


    End Sub
    Friend Sub mnuFilePrinterSetup_Click(sender As Object, e As EventArgs) Handles mnuFilePrinterSetup.Click


        Try

            PrinterDialog1.ShowDialog()

        Catch ex As Exception
            Display_Error(ex.Message, Err().Number, "mnuFilePrinterSetup")
        End Try


    End Sub
    Friend Sub mnuFilePrintPreview_Click(sender As Object, e As EventArgs) Handles mnuFilePrintPreview.Click

        Try

            Call_Prt_Spread(True)

        Catch ex As Exception
            Display_Error(ex.Message, Err().Number, "mnuFilePrintPreview_Click")
        End Try


    End Sub
    Friend Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click

        Try

            Call_Prt_Spread(False)

        Catch ex As Exception

            Display_Error(ex.Message, Err().Number, "mnuFilePrint_click")

        End Try

    End Sub
    Friend Sub mnuFilePrintXL_Click(sender As Object, e As EventArgs) Handles mnuFilePrintXL.Click

        ' The regression window is captured before the router is created, so it can be disabled
        ' once the router is shown.
        Dim frmParent As Form = EZQforms.RegressForm

        With Me
            Try
                EZQforms.Main.Cursor = Cursors.WaitCursor

                EZQforms.XLRouter = New XLRouter_form

                ' If preparation fails, the router is closed without ever being shown and the
                ' regression window stays enabled.
                If bPrepare_XLRouter_form(EZQforms.XLRouter) Then

                    With EZQforms.XLRouter
                        .Show()
                        ' The workbook label's text-changed handler is called by hand after Show,
                        ' so its logic runs once for the label's starting text.
                        .lblWrkBk_0_TextChanged(Me, New EventArgs())
                        DisablePredecessorForm(frmParent)
                    End With
                Else

                    EZQforms.XLRouter.Close()

                End If
            Catch ex As Exception
                Display_Error(ex.Message, Err.Number, "mnuFilePrintXL_Click")
            Finally
                ' Runs on success and failure alike.
                EZQforms.Main.Cursor = Cursors.Default
            End Try

        End With
    End Sub


    ''' <summary>
    ''' The three toolbar print buttons forward to the menu handlers, which report their own errors;
    ''' the outer Catch blocks here only stop anything further from escaping.
    ''' </summary>
    Friend Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click

        Try

            mnuFilePrint_Click(sender, New EventArgs())

        Catch ex As Exception

        End Try

    End Sub
    Friend Sub PrintViewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintViewToolStripButton.Click

        Try

            mnuFilePrintPreview_Click(sender, New EventArgs())

        Catch ex As Exception

        End Try

    End Sub

    Friend Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click

        Try

            mnuFilePrintXL_Click(sender, New EventArgs())

        Catch ex As Exception

        End Try

    End Sub

    Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click

        Try
            Dim frmAbout As New About_form()

            frmAbout.lblVersion.Text = "Version " & gsAppVer

            frmAbout.lblDescription.Text = "Statistical Analysis Audit Tools:" & vbNewLine & _
                "   - Regression Statistics" & vbNewLine & _
                "   - Projection" & vbNewLine & _
                "   - Graphing"
            ' The disclaimer label is shown only when the beta flag is set.
            If gbBeta Then
                frmAbout.lblDisclaimer.Visible = True
            Else
                frmAbout.lblDisclaimer.Visible = False
            End If

            frmAbout.ShowDialog()
            frmAbout = Nothing
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every timer tick and works as the form's state refresher. Other code only sets flags
    ''' such as Deactivate_MainForm_Tool_Edit_strips and ProcFlags, and the next tick brings menus
    ''' and buttons into line with them. Any exception drops the rest of that tick without a
    ''' message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        Try

            With Timer1

                ' Size is enforced only in the Normal state. If a drag leaves the width at 900,
                ' the next tick puts back 900 whenever other code changes the width; maximized and
                ' minimized windows are left alone.
                If Me.WindowState = FormWindowState.Normal Then

                    If Me.Width <> MainDimensions.CurrentWidth Then
                        Me.Width = MainDimensions.CurrentWidth
                    End If
                    If Me.Height <> MainDimensions.CurrentHeight Then
                        Me.Height = MainDimensions.CurrentHeight
                    End If

                End If

            End With

            ToolStripStatusLabel3.Text = Date.Now.ToString("MM/dd/yyyy")
            ToolStripStatusLabel2.Text = Date.Now().ToString("hh:mm tt")

            ' Returning early leaves every item's enabled state as it was while the whole menu and
            ' toolbar are disabled.
            If Deactivate_MainForm_Tool_Edit_strips Then
                Me.MainMenu1.Enabled = False
                Me.ToolStrip1.Enabled = False

                Exit Sub
            End If

            Me.MainMenu1.Enabled = True
            Me.ToolStrip1.Enabled = True

            ' With no child windows only New, Open and the recent-files list are usable; saving,
            ' printing, Excel output and editing are all turned off.
            If Me.MdiChildren.Count = 0 Then

                mnuEdit.Enabled = False
                CutToolStripButton.Enabled = mnuEdit.Enabled
                CopyToolStripButton.Enabled = mnuEdit.Enabled
                PasteToolStripButton.Enabled = mnuEdit.Enabled

                mnuFileNew.Enabled = True
                NewToolStripButton.Enabled = mnuFileNew.Enabled

                mnuFileOpen.Enabled = True
                OpenToolStripButton.Enabled = mnuFileOpen.Enabled

                mnuFileSave.Enabled = False
                SaveToolStripButton.Enabled = mnuFileSave.Enabled

                mnuFileSaveAs.Enabled = False

                mnuFilePrint.Enabled = False
                PrintToolStripButton.Enabled = mnuFilePrint.Enabled

                mnuFilePrintPreview.Enabled = False
                PrintViewToolStripButton.Enabled = mnuFilePrintPreview.Enabled

                mnuFilePrintXL.Enabled = False
                ExcelToolStripButton.Enabled = mnuFilePrintXL.Enabled

                mnuFileHistory(True)

            Else

                mnuFileNew.Enabled = False

                mnuFileOpen.Enabled = False

                ' Save needs both unsaved changes and permission to save, whereas Save As needs
                ' only permission.
                mnuFileSave.Enabled = ProcFlags.NeedToSave And ProcFlags.OKToSave

                mnuFileSaveAs.Enabled = ProcFlags.OKToSave

                mnuFileHistory(False)

                ' With no spread sheet attached to the context menu, row, undo and redo actions
                ' are off, and the clipboard actions are decided by the shared helpers for this
                ' form.
                If IsNothing(ContextMenuDataSpread.Sheet) Then
                    mnuEditInsertRows.Enabled = False
                    mnuEditDeleteRows.Enabled = False

                    mnuEditUndo.Enabled = False
                    mnuEditRedo.Enabled = False

                    mnuEditCut.Enabled = bEnableCopy_or_Cut_or_Delete(Me)
                    mnuEditCopy.Enabled = bEnableCopy_or_Cut_or_Delete(Me)
                    mnuEditPaste.Enabled = bEnablePaste(Me)
                    mnuEditDelete.Enabled = bEnableCopy_or_Cut_or_Delete(Me)
                    mnuEditBar_1.Enabled = False

                Else

                    ' Each Edit item mirrors the matching capability of the spread that owns the
                    ' context menu.
                    With ContextMenuDataSpread
                        mnuEditInsertRows.Enabled = .CanInsertRows
                        mnuEditDeleteRows.Enabled = .CanDeleteRows

                        mnuEditCut.Enabled = .CanCut
                        mnuEditCopy.Enabled = .CanCopy
                        mnuEditPaste.Enabled = .CanPaste
                        mnuEditDelete.Enabled = .CanDelete

                        mnuEditUndo.Enabled = .CanUndo
                        mnuEditRedo.Enabled = .CanRedo

                        mnuEditBar_1.Enabled = False
                    End With
                End If

                ' Disabled Edit items are hidden instead of greyed out, so the Edit drop-down
                ' lists only the actions available now.
                For Each obj As ToolStripItem In mnuEdit.DropDownItems
                    obj.Visible = obj.Enabled
                Next

            End If

            ' The toolbar buttons are synced again after either branch, because the child-window
            ' branch changes the menu items without touching their buttons.
            NewToolStripButton.Enabled = mnuFileNew.Enabled
            OpenToolStripButton.Enabled = mnuFileOpen.Enabled
            SaveToolStripButton.Enabled = mnuFileSave.Enabled
            PrintViewToolStripButton.Enabled = mnuFilePrintPreview.Enabled
            PrintToolStripButton.Enabled = mnuFilePrint.Enabled
            ExcelToolStripButton.Enabled = mnuFilePrintXL.Enabled

            ' Any enabled Edit item keeps the Edit menu enabled.
            mnuEdit.Enabled = mnuEditCopy.Enabled Or mnuEditCut.Enabled Or mnuEditDelete.Enabled Or mnuEditPaste.Enabled Or mnuEditInsertRows.Enabled Or mnuEditDeleteRows.Enabled Or mnuEditRedo.Enabled Or mnuEditUndo.Enabled

            ' Synced after mnuEdit.Enabled is computed so the clipboard buttons match the menu on
            ' every tick.
            CutToolStripButton.Enabled = mnuEditCut.Enabled
            CopyToolStripButton.Enabled = mnuEditCopy.Enabled
            PasteToolStripButton.Enabled = mnuEditPaste.Enabled

        Catch
        End Try

    End Sub


    ''' <summary>
    ''' The clipboard handlers receive this form so the shared routines can find the active control;
    ''' the row and undo handlers take no argument.
    ''' </summary>
    Friend Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click

        mnuEditCopy_Click_Handler(Me)

    End Sub

    Private Sub mnuEditDelete_Click(sender As Object, e As EventArgs) Handles mnuEditDelete.Click

        mnuEditDelete_Click_Handler(Me)

    End Sub
    Friend Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click

        mnuEditCut_Click_Handler(Me)

    End Sub
    Friend Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click

        mnuEditPaste_Click_Handler(Me)

    End Sub
    Friend Sub mnuEditInsertRows_Click(sender As Object, e As EventArgs) Handles mnuEditInsertRows.Click

        mnuEditInsertRows_Click_Handler()

    End Sub
    Friend Sub mnuEditDeleteRows_Click(sender As Object, e As EventArgs) Handles mnuEditDeleteRows.Click

        mnuEditDeleteRows_Click_Handler()

    End Sub

    Private Sub mnuEditRedo_Click(sender As Object, e As EventArgs) Handles mnuEditRedo.Click

        mnuEditRedo_Click_Handler()
    End Sub

    Private Sub mnuEditUndo_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click

        mnuEditUndo_Click_Handler()
    End Sub

    ''' <summary>
    ''' Ends the window in which SizeChanged records the size the user chose.
    ''' </summary>
    Private Sub Main_form_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Resizing_in_progress = False
    End Sub

    Private Sub Main_form_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Resizing_in_progress = True
    End Sub

    ''' <summary>
    ''' Only Normal-state changes made during a drag or during construction are saved; the timer
    ''' then holds the window at that size.
    ''' </summary>
    Private Sub Main_form_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        If Me.WindowState = FormWindowState.Normal AndAlso Resizing_in_progress Then
            MainDimensions.CurrentWidth = Me.Width
            MainDimensions.CurrentHeight = Me.Height
        End If

    End Sub

    ''' <summary>
    ''' The toolbar edit buttons reuse the menu handlers, and their enabled state is copied from
    ''' those menu items on each timer tick.
    ''' </summary>
    Private Sub CutToolStripButton_Click(sender As Object, e As EventArgs) Handles CutToolStripButton.Click
        mnuEditCut_Click(sender, New EventArgs())
    End Sub

    Private Sub CopyToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToolStripButton.Click
        mnuEditCopy_Click(sender, New EventArgs())
    End Sub

    Private Sub PasteToolStripButton_Click(sender As Object, e As EventArgs) Handles PasteToolStripButton.Click
        mnuEditPaste_Click(sender, New EventArgs())
    End Sub

End Class
