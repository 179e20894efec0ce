Partial Friend Class Main_form
    ''' <summary>
    ''' Starts True so that sizes set while LoadMainForm runs in the constructor are recorded in
    ''' MainDimensions. The constructor sets it False once loading ends.
    ''' </summary>
    Private Resizing_in_progress As Boolean = True
    ''' <summary>
    ''' The procedure picked for a new analysis; a lot history file opened for it keeps this choice.
    ''' </summary>
    Private NewAppInf As ImpCrvInfo

    Public Sub New()
        InitializeComponent()
        MainDimensions.PreferredWidth = 760
        MainDimensions.PreferredHeight = 720

        LoadMainForm(Me, My.Application.Info.Title)

        Resizing_in_progress = False
        ' With this flag False, Timer1_Tick stops disabling MainMenu1 and ToolStrip1 on each tick
        ' and starts setting each menu item from the form's state.
        Deactivate_MainForm_Tool_Edit_strips = False
    End Sub
    ''' <summary>
    ''' InitOpen is shown without blocking, after the main form is already on screen. An error while
    ''' building it is shown in a dialog rather than stopping startup.
    ''' </summary>
    Private Sub Main_form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            EZQforms.InitOpen = New InitOpen_form
            EZQforms.InitOpen.Show()
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try
    End Sub

    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.OpenForms includes this form, so the prompt only appears when some other
        ' form is still open. Answering No sets Cancel, and every form stays open. With only the
        ' main form open, it closes without asking.
        If Application.OpenForms.Count > 1 Then
            eventArgs.Cancel = (Display_Dialog("Exit EZ-Quant?", "EZ-Quant Improvement Curves", "/y/N") = Windows.Forms.DialogResult.No)
        End If
    End Sub
    Private Sub Main_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Errors from OnMainFormClose are swallowed so that the close always completes.
            OnMainFormClose(Me, My.Application.Info.Title)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' If InitOpen is not open, it is opened on its procedure list with AppId -1, and the choice is
    ''' made there. Its OK calls back here with AppId set: projections from a reference lot (AppId 1
    ''' and 2) start at once; the estimation procedures first ask for an existing lot history file.
    ''' </summary>
    Friend Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        Try
            ' When InitOpen is already open, it is left as it is, and the AppId it set decides
            ' what happens below.
            If Not FormExists(EZQforms.InitOpen) Then
                EZQforms.InitOpen = New InitOpen_form
                With EZQforms.InitOpen
                    .Show()
                    ' SelectTab(1) opens the second tab. OK starts enabled only if the list
                    ' already has a selection, because SelectedIndex is -1 when nothing is picked.
                    .TabControl.SelectTab(1)
                    .Text = "Initiate an Application"
                    .btnBack.Visible = True
                    .btnOK.Enabled = (.ListBox1.SelectedIndex >= 0)
                End With
                ' -1 matches no case in the Select below, so this first call only opens the list
                ' and waits for InitOpen to call back.
                ImpCrv_Inf.AppId = -1
            End If

            Select Case ImpCrv_Inf.AppId
                Case 1, 2
                    ' With an empty file name, Initiate_App_Form skips the saved break point and
                    ' work settings. A later Save then asks for a file name.
                    sEZQFile(0) = String.Empty
                    Initiate_App_Form()
                Case 3 To 8
                    ' The chosen procedure is copied aside here because bIsEzqImprovementCurveFile
                    ' overwrites ImpCrv_Inf with the AppId and Model from the file header.
                    NewAppInf = ImpCrv_Inf
                    NewFileSelectionHandler("Imp")
                    ' Resetting to 0 means mnuFileOpen_Click_Handler stops replacing the header's
                    ' procedure when a file is opened later by other means.
                    NewAppInf.AppId = 0
            End Select
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' The toolbar button runs the same code as the menu item, so both follow the same InitOpen
        ' round trip.
        mnuFileNew_Click(NewToolStripButton, New System.EventArgs())
    End Sub
    Friend Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Try
            ExistingFileSelectionHandler("Imp", "")
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try
    End Sub
    ''' <summary>
    ''' The file's header sets AppId and Model before ImpCrv_form is built, since its constructor
    ''' reads the file only for AppId above 2; a file opened from New keeps the procedure picked
    ''' there. A file that fails the check clears the caller's name.
    ''' </summary>
    Friend Sub mnuFileOpen_Click_Handler(ByRef sFile As String)
        Try
            If bIsEzqImprovementCurveFile(sFile) Then
                If NewAppInf.AppId > 2 Then ImpCrv_Inf = NewAppInf
                Initiate_App_Form()
            Else
                ' sFile is ByRef, so when the history menu passes sEZQFile(0), the stored name is
                ' emptied. A later Save then prompts for a name instead of writing to the rejected
                ' file.
                sFile = String.Empty
            End If
        Catch ex As Exception
            Display_Dialog(ex.Message, " ", "/O")
        End Try
    End Sub
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        mnuFileOpen_Click(OpenToolStripButton, New System.EventArgs())
    End Sub
    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
        Save_EZQ_ImprovementCurve_File(True)
    End Sub
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Save_EZQ_ImprovementCurve_File(False)
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        mnuFileSave_Click(SaveToolStripButton, New System.EventArgs())
    End Sub
    Private Sub mnuFileHistory_Click(sender As Object, e As EventArgs) Handles mnuFileHistory_0.Click, mnuFileHistory_1.Click, mnuFileHistory_2.Click, mnuFileHistory_3.Click, mnuFileHistory_4.Click, mnuFileHistory_5.Click, mnuFileHistory_6.Click, mnuFileHistory_7.Click, mnuFileHistory_8.Click, mnuFileHistory_9.Click
        Try
            ' The item text is "&n  path": the first four characters are the number and spaces.
            Dim txt As String = CType(sender, ToolStripMenuItem).Text
            ' The start index skips any padding before the item text. For example, "  &3  lot.icv"
            ' has length 13 and trimmed length 11, so it starts at 13 - 7 = 6 and gives "lot.icv".
            ' A trimmed text shorter than four characters throws, and the empty Catch ignores it.
            sEZQFile(0) = txt.Substring(Math.Max(txt.Length - (txt.Trim.Length - 4), 0))
            mnuFileOpen_Click_Handler(sEZQFile(0))
        Catch
        End Try
    End Sub
    Private Sub mnuFilePrinterSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrinterSetup.Click
        Try
            PrinterDialog1.ShowDialog()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "mnuFilePrinterSetup")
        End Try
    End Sub
    Friend Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        ' Close raises FormClosing, so the exit prompt also applies to File > Exit.
        Me.Close()
    End Sub
    Friend Sub mnuFilePrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintPreview.Click
        Try
            ' The preview handler passes True and the print handler passes False. Everything else
            ' about the spreadsheet output is decided by Call_Prt_Spread.
            Call_Prt_Spread(True)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "mnuFilePrintPreview_Click")
        End Try
    End Sub
    Friend Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Try
            Call_Prt_Spread(False)
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "mnuFilePrint_click")
        End Try
    End Sub
    Friend Sub mnuFilePrintXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrintXL.Click
        ' The improvement curve form is captured first so it can be disabled while the Excel
        ' router is on screen.
        Dim Active_Form As Form = EZQforms.ImpCrvForm
        Try
            EZQforms.Main.Cursor = Cursors.WaitCursor
            EZQforms.XLRouter = New XLRouter_form
            ' If preparation fails, the new router form is closed and the improvement curve form
            ' stays enabled.
            If bPrepare_XLRouter_form(EZQforms.XLRouter) Then
                With EZQforms.XLRouter
                    .Show()
                    ' The router's text-changed handler is run once by hand, so its work happens
                    ' for the label text set during preparation.
                    .lblWrkBk_0_TextChanged(Me, New System.EventArgs())
                End With
                DisablePredecessorForm(Active_Form)
            Else
                EZQforms.XLRouter.Close()
            End If
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "mnuFilePrintXL_Click")
        Finally
            ' Finally puts the cursor back on every path, including a failed preparation.
            EZQforms.Main.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        mnuFilePrint_Click(sender, New System.EventArgs())
    End Sub
    Private Sub PrintViewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintViewToolStripButton.Click
        mnuFilePrintPreview_Click(sender, New System.EventArgs())
    End Sub
    Private Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click
        mnuFilePrintXL_Click(sender, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' The About form is modal, and any error while showing it is ignored.
    ''' </summary>
    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Try
            Dim AboutForm As New About_form
            With AboutForm
                ' gsAppVer is built in Main from the major, minor and revision numbers, with "
                ' Beta" added when gbBeta is set.
                .lblVersion.Text = "Version " & gsAppVer
                .lblDescription.Text = "Statistical Analysis Audit Tools:" & vbCrLf &
                "   - Improvement Curve Estimation" & vbCrLf &
                "   - Projection" & vbCrLf &
                "   - Graphing"
                ' The disclaimer is shown only in beta builds.
                .lblDisclaimer.Visible = gbBeta
                .ShowDialog()
            End With
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Every 500 ms: the clock, and the menu and toolbar states.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If Me.WindowState = FormWindowState.Normal Then
                ' A normal window is forced back to the recorded size on every tick. SizeChanged
                ' records a size only while Resizing_in_progress is True, meaning during the
                ' constructor or between ResizeBegin and ResizeEnd. Any other size change is
                ' therefore undone within one tick.
                If Me.Width <> MainDimensions.CurrentWidth Then Me.Width = MainDimensions.CurrentWidth
                If Me.Height <> MainDimensions.CurrentHeight Then Me.Height = MainDimensions.CurrentHeight
            End If

            ToolStripStatusLabel3.Text = Now.ToString("MM/dd/yyyy")
            ' "hh" with "tt" gives a 12-hour clock, for example 03:15 PM.
            ToolStripStatusLabel2.Text = Now.ToString("hh:mm tt")

            If Deactivate_MainForm_Tool_Edit_strips Then
                MainMenu1.Enabled = False
                ToolStrip1.Enabled = False
                ' The early exit leaves the menu and toolbar items as they were. Disabling the two
                ' strips as a whole is enough to block them.
                Exit Sub
            End If
            MainMenu1.Enabled = True
            ToolStrip1.Enabled = True

            ' With no MDI child open, only New, Open and the recent-file list can be used. Saving,
            ' printing and the Edit menu are all turned off.
            If Me.MdiChildren.Count() = 0 Then
                mnuEdit.Enabled = False
                mnuFileNew.Enabled = True
                mnuFileOpen.Enabled = True
                mnuFileSave.Enabled = False
                mnuFileSaveAs.Enabled = False
                mnuFilePrint.Enabled = False
                mnuFilePrintPreview.Enabled = False
                mnuFilePrintXL.Enabled = False
                mnuFileHistory(True)
            Else
                mnuFileNew.Enabled = False
                mnuFileOpen.Enabled = False
                mnuFileHistory(False)

                ' Save needs unsaved changes and lot data that passed its check; Save As the check.
                mnuFileSaveAs.Enabled = ProcFlags.OKToSave And FormExists(EZQforms.ImpCrvForm)
                mnuFileSave.Enabled = ProcFlags.NeedToSave And mnuFileSaveAs.Enabled

                ' When no spreadsheet context sheet is set, the row, undo and redo commands are
                ' off. Cut, copy, paste and delete are then judged by the helper functions from
                ' this form's state.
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
                ' Only enabled items stay visible, so the Edit menu lists just the usable
                ' commands. mnuEditBar_1 is set False in both branches and so is always hidden.
                For Each item As ToolStripItem In mnuEdit.DropDownItems
                    item.Visible = item.Enabled
                Next
                ' The Edit menu is enabled when at least one of its eight commands is enabled.
                mnuEdit.Enabled = mnuEditCopy.Enabled Or mnuEditCut.Enabled Or mnuEditPaste.Enabled Or
                                  mnuEditDelete.Enabled Or mnuEditInsertRows.Enabled Or mnuEditDeleteRows.Enabled Or
                                  mnuEditRedo.Enabled Or mnuEditUndo.Enabled
            End If

            ' Toolbar buttons mirror their menu items. Cut, Copy and Paste also require the Edit
            ' menu to be enabled, which is False whenever no child form is open.
            NewToolStripButton.Enabled = mnuFileNew.Enabled
            OpenToolStripButton.Enabled = mnuFileOpen.Enabled
            SaveToolStripButton.Enabled = mnuFileSave.Enabled
            PrintViewToolStripButton.Enabled = mnuFilePrintPreview.Enabled
            PrintToolStripButton.Enabled = mnuFilePrint.Enabled
            ExcelToolStripButton.Enabled = mnuFilePrintXL.Enabled
            CutToolStripButton.Enabled = mnuEdit.Enabled And mnuEditCut.Enabled
            CopyToolStripButton.Enabled = mnuEdit.Enabled And mnuEditCopy.Enabled
            PasteToolStripButton.Enabled = mnuEdit.Enabled And mnuEditPaste.Enabled
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Copy, Cut and Paste each share one handler between the menu item and its toolbar button.
    ''' </summary>
    Private Sub mnuEditCopy_Click(sender As Object, e As EventArgs) Handles mnuEditCopy.Click, CopyToolStripButton.Click
        mnuEditCopy_Click_Handler(Me)
    End Sub
    Private Sub mnuEditDelete_Click(sender As Object, e As EventArgs) Handles mnuEditDelete.Click
        mnuEditDelete_Click_Handler(Me)
    End Sub
    Private Sub mnuEditCut_Click(sender As Object, e As EventArgs) Handles mnuEditCut.Click, CutToolStripButton.Click
        mnuEditCut_Click_Handler(Me)
    End Sub
    Private Sub mnuEditPaste_Click(sender As Object, e As EventArgs) Handles mnuEditPaste.Click, PasteToolStripButton.Click
        mnuEditPaste_Click_Handler(Me)
    End Sub
    ''' <summary>
    ''' The row and undo/redo handlers take no form. They are enabled only when
    ''' ContextMenuDataSpread has a sheet.
    ''' </summary>
    Private Sub mnuEditInsertRows_Click(sender As Object, e As EventArgs) Handles mnuEditInsertRows.Click
        mnuEditInsertRows_Click_Handler()
    End Sub
    Private Sub mnuEditDeleteRows_Click(sender As Object, e As EventArgs) Handles mnuEditDeleteRows.Click
        mnuEditDeleteRows_Click_Handler()
    End Sub
    Private Sub mnuEditRedo_Click(sender As Object, e As EventArgs) Handles mnuEditRedo.Click
        mnuEditRedo_Click_Handler()
    End Sub
    Private Sub mnuEditUndo_Click(sender As Object, e As EventArgs) Handles mnuEditUndo.Click
        mnuEditUndo_Click_Handler()
    End Sub
    Private Sub Main_form_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Once a drag ends, later size changes are no longer recorded, so the timer puts them
        ' back.
        Resizing_in_progress = False
    End Sub
    Private Sub Main_form_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Resizing_in_progress = True
    End Sub
    Private Sub Main_form_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Sizes are recorded only in the normal window state. Maximizing or minimizing never
        ' replaces the stored size. For example, after a drag to 800 by 700, the timer holds the
        ' window at 800 by 700.
        If Me.WindowState = FormWindowState.Normal AndAlso Resizing_in_progress Then
            MainDimensions.CurrentWidth = Me.Width
            MainDimensions.CurrentHeight = Me.Height
        End If
    End Sub
End Class
