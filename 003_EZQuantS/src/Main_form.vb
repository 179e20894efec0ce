' The main MDI window routes File, Edit, Help and toolbar commands to shared handlers and helper
' routines, and a timer keeps the menu, toolbar and window size in step with application state.
' Toolbar buttons and file-history items mostly reuse the menu click methods, so opening, saving,
' printing and exporting each run through a single path. New and Open depend on state held outside
' the form, chiefly Samp_Inf.AppId, sEZQFile(0), SPlan and ProcFlags, which the handlers read and
' reset. MainDimensions holds the window size: SizeChanged records it only while a resize is in
' progress, and each timer tick restores it when the window is in the normal state.
Imports System.IO
Imports System.Runtime.InteropServices

Partial Friend Class Main_form
    ''' <summary>
    ''' True from construction until the constructor ends, and again between ResizeBegin and
    ''' ResizeEnd. Main_form_SizeChanged copies the size into MainDimensions only while this is
    ''' True, so a size set at any other time is undone by the next Timer1 tick.
    ''' </summary>
    Private Resizing_in_progress As Boolean = True

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The preferred size goes into MainDimensions before LoadMainForm runs. Because
        ' Resizing_in_progress is still True during that call, any SizeChanged it raises in the
        ' normal window state is recorded as the current size.
        MainDimensions.PreferredWidth = 760
        MainDimensions.PreferredHeight = 720

        LoadMainForm(Me, My.Application.Info.Title)

        ' From here on only user-driven resizes update MainDimensions. Clearing the deactivate
        ' flag lets Timer1_Tick enable the main menu, the toolbar and the sample-plan button.
        Resizing_in_progress = False
        Deactivate_MainForm_Tool_Edit_strips = False
        BuildRandomStart()
    End Sub
    ''' <summary>
    ''' Creates and shows a new InitOpen form after the main window appears. Any failure is reported
    ''' through Display_Dialog and does not stop startup.
    ''' </summary>
    Private Sub Main_form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            EZQforms.InitOpen = New InitOpen_form
            EZQforms.InitOpen.Show()

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when some other form is open besides this one, and cancels the
    ''' close when the dialog returns DialogResult.No. With only the main form open it closes
    ''' without asking.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Application.OpenForms.Count > 1 Then
            eventArgs.Cancel = (Display_Dialog("Exit EZ-Quant?", "EZ-Quant Statistical Sampling", "/y/N") = Windows.Forms.DialogResult.No)
        End If

    End Sub
    ''' <summary>
    ''' Exceptions from OnMainFormClose are ignored, so a failure in that call does not surface as
    ''' the form goes away.
    ''' </summary>
    Private Sub Main_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            OnMainFormClose(Me, My.Application.Info.Title)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Handles New in two stages. If no InitOpen form exists, it shows one on its second tab and
    ''' sets AppId to -1, so the selection block below is skipped for this call. Otherwise the
    ''' existing AppId picks the application. Values outside 0-5 and 10-12 fall through the Select
    ''' with no action.
    ''' </summary>
    Friend Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click

        Try
            If Not FormExists(EZQforms.InitOpen) Then
                EZQforms.InitOpen = New InitOpen_form
                With EZQforms.InitOpen
                    .Show()
                    .TabControl.SelectTab(1)
                    .Text = "Initiate an Application"
                    ' OK starts enabled only when the list already has a selection, that is,
                    ' SelectedIndex is 0 or more.
                    .btnOK.Enabled = (.ListBox1.SelectedIndex >= 0)
                End With
                Samp_Inf.AppId = -1
            End If
            '--Application selection 
            If Samp_Inf.AppId >= 0 Then
                ' Every chosen application starts out as not using an EZQ file; only the AppId 4-5
                ' branch turns bAppUsesEZQFile back on.
                With App_Gen_Inf
                    .bAppUsesEZQFile = False
                    .bCreateNewEZQFile = False
                End With

                With Samp_Inf
                    Select Case .AppId
                        Case 0 To 1 '---Populations audit "General Populations Testing"

                            Initiate_App_Form()

                        Case 2 To 3 '---Populations audit "PUS Population Amounts" or "PUS Sample Amounts"

                            ' AppId 2 sets only bPusOnly, AppId 3 sets only bDUSsngl, and both
                            ' clear bDUSmult. The application form opens only if bGet_ImportFile
                            ' returns True, so a failed or abandoned import leaves the flags set
                            ' but shows no form.
                            If .AppId = 2 Then
                                .bPusOnly = True
                                .bDUSmult = False
                                .bDUSsngl = False
                            Else
                                .bPusOnly = False
                                .bDUSmult = False
                                .bDUSsngl = True
                            End If
                            If bGet_ImportFile() Then
                                Initiate_App_Form()
                            End If

                        Case 4 To 5 '---New PUS & Sample Data obtained in SampleDataFile handler

                            App_Gen_Inf.bAppUsesEZQFile = True ' this is a new EZQFile
                            ' Exactly one of the two flags ends up True: AppId 4 gives bPusOnly
                            ' True and bDUSsngl False, and AppId 5 gives the reverse. bDUSmult is
                            ' left as it was.
                            .bPusOnly = CBool(IIf(.AppId = 4, True, False))
                            .bDUSsngl = CBool(IIf(.AppId = 5, True, False))

                            NewFileSelectionHandler("Smp") 'Save to spreadsheet occurs in "AfterSelectNewFileHandler"

                        Case 10 To 12

                            Initiate_App_Form()

                    End Select
                End With

            End If
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)
        End Try
    End Sub
    ''' <summary>
    ''' Toolbar New reuses the menu handler and passes the button as sender, so both paths behave
    ''' the same.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Try
            mnuFileNew_Click(NewToolStripButton, New System.EventArgs())
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)
        End Try
    End Sub
    ''' <summary>
    ''' SPlan is cleared first on every open. An empty sEZQFile(0) means no file has been chosen, so
    ''' the selection handler runs. A name already there, such as one set by a history item, is
    ''' opened directly.
    ''' </summary>
    Friend Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Try
            '---Control reaches here by selecting toolbar button or from MDIForm menu
            'Sampling/Data and results file handler
            SPlan = Nothing

            If String.IsNullOrEmpty(sEZQFile(0)) Then
                ExistingFileSelectionHandler("Smp", "")

            Else
                mnuFileOpen_Click_Handler(sEZQFile(0))

            End If

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)
        End Try
    End Sub
    ''' <summary>
    ''' sFile is ByRef, so when the caller passes sEZQFile(0), a file that fails bIsEzqFile empties
    ''' that array slot itself. The history list and the EZQ-file flags change only when
    ''' Initiate_App_Form reports success.
    ''' </summary>
    Friend Sub mnuFileOpen_Click_Handler(ByRef sFile As String)
        Try

            If bIsEzqFile(sFile) Then
                If Initiate_App_Form() Then
                    AddFileToHistory()
                    ShowHistoryList()
                    App_Gen_Inf.bAppUsesEZQFile = True
                    App_Gen_Inf.bCreateNewEZQFile = False
                End If

            Else 'File is not an EZ-Quant file  
                'Clear EZQFile to ensure no attempt to read/write an apparently invalid file 
                'InitOpen button setting is not affected
                sFile = String.Empty

            End If

        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)

        End Try
    End Sub
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Try
            mnuFileOpen_Click(OpenToolStripButton, New System.EventArgs())
        Catch ex As Exception
            Dim msg As String = ex.Message
            Dim sTitle As String = " "
            Dim sMode As String = "/O"
            Display_Dialog(msg, sTitle, sMode)
        End Try
    End Sub
    ''' <summary>
    ''' Save As and Save share SampleFileSave and differ only in the flag passed. Any exception is
    ''' dropped silently, with no dialog.
    ''' </summary>
    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        Try
            SampleFileSave(True) ' saveAs: True
        Catch
        End Try
    End Sub
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Try
            SampleFileSave(False) ' saveAs: False
        Catch
        End Try
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Try
            mnuFileSave_Click(SaveToolStripButton, New System.EventArgs())
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Each of the ten history items passes itself and its caption to one shared handler.
    ''' </summary>
    Private Sub mnuFileHistory_0_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_0.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_0, mnuFileHistory_0.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileHistory_1.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_1, mnuFileHistory_1.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileHistory_2.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_2, mnuFileHistory_2.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileHistory_3.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_3, mnuFileHistory_3.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_4_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_4.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_4, mnuFileHistory_4.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_5_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_5.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_5, mnuFileHistory_5.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_6_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_6.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_6, mnuFileHistory_6.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_7_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_7.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_7, mnuFileHistory_7.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_8_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_8.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_8, mnuFileHistory_8.Text)
        Catch
        End Try
    End Sub
    Private Sub mnuFileHistory_9_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_9.Click
        Try
            mnuFileHistory_Click_Handler(mnuFileHistory_9, mnuFileHistory_9.Text)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Turns the caption into a file name by skipping leading characters, starting at Length -
    ''' (trimmed Length - 4). A caption with no outer spaces loses its first four characters: an
    ''' 8-character "ABCDfile" gives start 4 and "file". Leading or trailing spaces push the start
    ''' further right. A trimmed length of exactly four gives an empty name. A trimmed length under
    ''' four puts the start past the end, so Substring throws and the empty Catch ends the click
    ''' with nothing opened.
    ''' </summary>
    Private Sub mnuFileHistory_Click_Handler(Obj As Object, FileName As String)
        Try
            Dim txt As String = FileName
            ' Why truncate length below by 4?   Because the label is text with 'ByAddr'  truncated from the EZQ filename
            ' and the .EZQ extension is discarded because it is assumed the EZQ extension will be assigned
            sEZQFile(0) = txt.Substring(Math.Max(txt.Length - (txt.Trim.Length - 4), 0))
            ' sEZQFile(0) is now non-empty unless the trimmed caption was exactly four characters,
            ' so mnuFileOpen_Click takes its direct-open branch; an empty name sends it to the
            ' selection handler instead.
            mnuFileOpen_Click(Obj, New System.EventArgs())
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Shows the printer dialog modally and ignores its result; errors go to Display_Error tagged
    ''' with this handler's name.
    ''' </summary>
    Private Sub mnuFilePrinterSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrinterSetup.Click
        Try
            With Me.PrinterDialog1
                .ShowDialog()
            End With
        Catch excep As Exception
            Dim msg As String = excep.Message
            Display_Error(msg, Err.Number, "mnuFilePrinterSetup")
        End Try
    End Sub
    Friend Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        Try
            Me.Close()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Preview and Print differ only in the flag passed to Call_Prt_Spread. Errors go to
    ''' Display_Error with the calling handler's name as context.
    ''' </summary>
    Friend Sub mnuFilePrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintPreview.Click
        'Special case: Command button does not appear on printed spread sheets
        Try
            Call_Prt_Spread(True) ' Print preview
        Catch excep As Exception
            Dim msg As String = excep.Message
            Display_Error(msg, Err.Number, "mnuFilePrintPreview_Click")
        End Try
    End Sub
    Friend Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        ' Note: Command button does not appear on printed spread sheets
        Try
            Call_Prt_Spread(False) ' Print sheet
        Catch excep As Exception
            Dim msg As String = excep.Message
            Display_Error(msg, Err.Number, "mnuFilePrint_click")
        End Try
    End Sub
    ''' <summary>
    ''' The active MDI child is captured before XLRouter is created, so the form disabled afterwards
    ''' is the one that was active when the command began.
    ''' </summary>
    Friend Sub mnuFilePrintXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintXL.Click
        Dim Active_Form As Form
        Active_Form = EZQforms.Main.ActiveMdiChild

        Try
            EZQforms.Main.Cursor = System.Windows.Forms.Cursors.WaitCursor

            EZQforms.XLRouter = New XLRouter_form
            ' If bPrepare_XLRouter_form returns False, the new form is closed and the predecessor
            ' stays enabled. On success, the workbook label's TextChanged handler is run once
            ' directly after Show.
            If bPrepare_XLRouter_form(EZQforms.XLRouter) Then
                With EZQforms.XLRouter
                    .Show()
                    .lblWrkBk_0_TextChanged(Me, New System.EventArgs())
                End With
                DisablePredecessorForm(Active_Form)
            Else
                EZQforms.XLRouter.Close()
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "mnuFilePrintXL_Click")
        Finally
            ' Finally restores the default cursor whether preparation succeeded, failed or threw.
            EZQforms.Main.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' This handler has no Try of its own; mnuFilePrint_Click catches and reports its own
        ' errors.
        mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub
    Private Sub PrintViewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintViewToolStripButton.Click
        Try
            mnuFilePrintPreview_Click(sender, New System.EventArgs())
        Catch
        End Try
    End Sub
    Friend Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click
        Try
            mnuFilePrintXL_Click(sender, New System.EventArgs())
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Searches Application.OpenForms for the form whose window handle matches. When none matches,
    ''' it returns EZQforms.Main rather than Nothing.
    ''' </summary>
    Friend Function EZQAppForm(ByVal Handle As IntPtr) As Form
        For Each NewForm As Form In Application.OpenForms
            If NewForm.Handle = Handle Then
                Return NewForm
            End If
        Next
        Return EZQforms.Main
    End Function
    ''' <summary>
    ''' Builds a new About form on every click and shows it modally. The disclaimer label appears
    ''' only when gbBeta is True, and any error simply leaves the handler.
    ''' </summary>
    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Try
            Dim AboutForm As About_form
            AboutForm = New About_form

            With AboutForm
                .lblVersion.Text = "Version " & gsAppVer
                .lblDescription.Text = "Statistical Analysis Audit Tools:" & vbCrLf &
                "   - Random Number Generation" & vbCrLf &
                "   - Statistical Sample Selection" & vbCrLf &
                "   - Evaluation of Sampling Results"
                .lblDisclaimer.Visible = gbBeta
                .ShowDialog()
            End With

        Catch
            Exit Sub

        End Try
    End Sub
    ''' <summary>
    ''' Recomputes all menu and toolbar state on every tick, so other code does not need to update
    ''' it when AppId, ProcFlags or the MDI children change.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '---This timer typically triggers every 500 ms. (1/2 second)
        Try
            '---Fix ridiculous bug that causes MDI form to shrink when form is minimized
            If Me.WindowState = FormWindowState.Normal Then
                ' Only in the normal state: a width or height that differs from the values
                ' recorded by Main_form_SizeChanged is put back, so a size not made through a user
                ' resize does not persist.
                If Me.Width <> MainDimensions.CurrentWidth Then Me.Width = MainDimensions.CurrentWidth
                If Me.Height <> MainDimensions.CurrentHeight Then Me.Height = MainDimensions.CurrentHeight
            End If

            '---Update statusbar
            ToolStripStatusLabel3.Text = Now.ToString("MM/dd/yyyy")
            ' Label 3 shows the date and label 2 the time in 12-hour form, such as 02:30 PM, both
            ' refreshed each tick.
            ToolStripStatusLabel2.Text = Now.ToString("hh:mm tt")

            '---Main menu logic and Toolbar
            If Deactivate_MainForm_Tool_Edit_strips Then
                ' When the deactivate flag is set, the menu, toolbar and sample-plan button are
                ' disabled and the tick ends here. The per-item states below stay untouched until
                ' the flag clears.
                MainMenu1.Enabled = False
                ToolStrip1.Enabled = False
                btnSamplePlan.Enabled = False
                Exit Sub
            Else
                '---Control passes to here if MainFolder is active and MDIChild window is loaded or does not exist
                MainMenu1.Enabled = True
                ToolStrip1.Enabled = True
                btnSamplePlan.Enabled = True
            End If

            ' With no MDI child, editing and every save and print command are off, while New,
            ' Open, Combine and the history list are on.
            If Me.MdiChildren.Count() = 0 Then
                '---No MDIChild window is loaded
                '---MainForm menu events and toolbar
                mnuEdit.Enabled = False
                CutToolStripButton.Enabled = mnuEdit.Enabled
                CopyToolStripButton.Enabled = mnuEdit.Enabled
                PasteToolStripButton.Enabled = mnuEdit.Enabled

                mnuFileNew.Enabled = True
                NewToolStripButton.Enabled = mnuFileNew.Enabled

                mnuFileOpen.Enabled = True
                OpenToolStripButton.Enabled = mnuFileOpen.Enabled

                mnuFileCombine.Enabled = True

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
                '---control comes here if at least one MDIChild window is loaded

                mnuFileNew.Enabled = False
                mnuFileOpen.Enabled = False
                mnuFileCombine.Enabled = False

                mnuFileHistory(False)

                ' Save state: NeedToSample True disables both Save and Save As; otherwise Save As
                ' is on and Save follows NeedToSave.
                If Not ProcFlags.NeedToSample Then
                    If ProcFlags.NeedToSave Then
                        mnuFileSave.Enabled = True
                        mnuFileSaveAs.Enabled = True
                    Else
                        mnuFileSave.Enabled = False
                        mnuFileSaveAs.Enabled = True
                    End If
                Else
                    mnuFileSave.Enabled = False
                    mnuFileSaveAs.Enabled = False
                End If

                ' the context menu explicit edit commands are populated in ApplyContextMenuProperties which is
                ' called when the data spreadsheet control is activated or a change to the underlying array is made
                If IsNothing(ContextMenuDataSpread.Sheet) Then
                    ' Without a sheet on ContextMenuDataSpread, the row, undo and redo commands
                    ' are off, and the clipboard commands come from bEnableCopy_or_Cut_or_Delete
                    ' and bEnablePaste. With a sheet, each item copies the matching Can property.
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
                '---Conditionality above allows inserting, deleting and/or copying rows; can also activate/deactivate clipboard commands
                For Each item As ToolStripItem In mnuEdit.DropDownItems
                    ' Disabled Edit items are also hidden, so mnuEditBar_1, which is always
                    ' disabled in this branch, never shows while a child is open.
                    item.Visible = item.Enabled
                Next

                ' This branch never assigns the print-preview, print or Excel menu states, so
                ' their toolbar buttons mirror whatever Enabled value those items already hold.
                NewToolStripButton.Enabled = mnuFileNew.Enabled
                OpenToolStripButton.Enabled = mnuFileOpen.Enabled
                SaveToolStripButton.Enabled = mnuFileSave.Enabled
                PrintViewToolStripButton.Enabled = mnuFilePrintPreview.Enabled
                PrintToolStripButton.Enabled = mnuFilePrint.Enabled
                ExcelToolStripButton.Enabled = mnuFilePrintXL.Enabled

                ' The Edit menu as a whole is enabled when any one of its eight command items is
                ' enabled.
                mnuEdit.Enabled = mnuEditCopy.Enabled Or
                                  mnuEditCut.Enabled Or
                                  mnuEditDelete.Enabled Or
                                  mnuEditPaste.Enabled Or
                                  mnuEditInsertRows.Enabled Or
                                  mnuEditDeleteRows.Enabled Or
                                  mnuEditRedo.Enabled Or
                                  mnuEditUndo.Enabled

                '---Toolbar
                CutToolStripButton.Enabled = mnuEditCut.Enabled
                CopyToolStripButton.Enabled = mnuEditCopy.Enabled
                PasteToolStripButton.Enabled = mnuEditPaste.Enabled

            End If

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Copy, Cut and Paste each bind the menu item and the toolbar button in one Handles clause, so
    ''' both call the same shared handler with this form.
    ''' </summary>
    Friend Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click, CopyToolStripButton.Click
        mnuEditCopy_Click_Handler(Me)
    End Sub
    Private Sub mnuEditDelete_Click(sender As Object, e As EventArgs) Handles mnuEditDelete.Click
        mnuEditDelete_Click_Handler(Me)
    End Sub
    Friend Sub mnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click, CutToolStripButton.Click
        mnuEditCut_Click_Handler(Me)
    End Sub
    Friend Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click, PasteToolStripButton.Click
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
    ''' ResizeBegin and ResizeEnd bracket a user move or resize, and so bound the times when
    ''' SizeChanged may record new dimensions.
    ''' </summary>
    Private Sub Main_form_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Resizing_in_progress = False
    End Sub
    Private Sub Main_form_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Resizing_in_progress = True
    End Sub
    ''' <summary>
    ''' Records the size only in the normal state and only while a resize is in progress, so
    ''' minimizing or maximizing does not overwrite the stored size that Timer1_Tick restores.
    ''' </summary>
    Private Sub Main_form_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Normal Then
            If Resizing_in_progress Then
                MainDimensions.CurrentWidth = Me.Width
                MainDimensions.CurrentHeight = Me.Height

            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears SPlan as Open does, and passes the whole sEZQFile array, not just slot 0, to the
    ''' multi-file selection handler.
    ''' </summary>
    Private Sub mnuFileCombine_Click(sender As Object, e As EventArgs) Handles mnuFileCombine.Click
        SPlan = Nothing

        MultipleExistingFilesSelectionHandler("Smp", sEZQFile)

    End Sub
    ''' <summary>
    ''' The first status label acts only in multi-file mode, where a click calls ShowFileList on the
    ''' Evaluation_Amounts form. Errors end the handler quietly.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel1.Click
        Try
            If Samp_Inf.bMultiFile Then
                EZQforms.Evaluation_Amounts.ShowFileList()
            End If

        Catch
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Allows only one sample-plan form at a time: if one exists, the click jumps to exitsub and
    ''' does nothing. The active child is captured before the new form is built and is disabled only
    ''' when FormLoadedOK is True and a child was active; otherwise the new form is closed.
    ''' </summary>
    Friend Sub btnSamplePlan_Click(sender As Object, e As EventArgs) Handles btnSamplePlan.Click
        Try
            Dim Active_Form As System.Windows.Forms.Form

            If FormExists(EZQforms.SamplePlan) Then
                GoTo exitsub
            End If

            Active_Form = EZQforms.Main.ActiveMdiChild

            EZQforms.SamplePlan = New SamplePlan_form
            If EZQforms.FormLoadedOK Then
                SetParent_Show_Center(EZQforms.SamplePlan)
                If Active_Form IsNot Nothing Then
                    DisablePredecessorForm(CType(Active_Form, Form))
                End If
            Else
                EZQforms.SamplePlan.Close()
            End If
exitsub:

        Catch excep As Exception
            Dim msg As String = excep.Message
            Display_Error(msg, Err.Number, "btnSamplePlan_Click")
        End Try
    End Sub

End Class
