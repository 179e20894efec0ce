' Runs a three-step sample evaluation wizard inside the main MDI window: a strata profile,
' findings for reviewed items, then the projection of results. The constructor resets the shared
' sample plan, then either prepares blank spreads for a new evaluation or loads the files named in
' sEZQFile. It also titles each tab and maps editing keys on both spreads. Next checks and reads
' the current tab's spread before moving forward through iTabOrder, while Back uses the ReturnTab
' stack or the previous entry. Closing offers to save, asks for exit confirmation only after
' Cancel, and FormClosed clears the shared state.
Imports FarPoint.Win.Spread

Partial Public Class SampleEvaluator_Amounts_form
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set only by btnCancel_Click. FormClosing asks for exit confirmation only while it is set and
  ''' resets it first, so a refused exit does not leave it set for a later close.
  ''' </summary>
  Private CloseClicked As Boolean = False

  'Added to disable close button in title bar
  Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
    Get
      Dim myCp As System.Windows.Forms.CreateParams = MyBase.CreateParams
      ' The Or keeps every class style inherited from the base form and only adds the no-close
      ' flag.
      myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
      Return myCp
    End Get
  End Property

  Friend Sub New()
    Try
      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      Me.MdiParent = EZQforms.Main
      ' The height is reduced by the header height before ItemSize shrinks the headers to 1x1.
      ' Reversing these two lines would subtract the already shrunken size. With the headers
      ' hidden, tabs change only through Back and Next.
      Me.Height -= TabControl.ItemSize.Height - 1
      TabControl.ItemSize = New Size(1, 1)

      EnablePrintToXL = False

      SetNavButtons(Me.btnBack, True, Me.btnNext, True, Nothing, False) 'New arrangement 20091027

      With EZQforms.Main
        .mnuFilePrint.Enabled = True
        .PrintToolStripButton.Enabled = .mnuFilePrint.Enabled
        .mnuFilePrintPreview.Enabled = True
        .PrintViewToolStripButton.Enabled = .mnuFilePrintPreview.Enabled
        .mnuFilePrintXL.Enabled = True
        .ExcelToolStripButton.Enabled = .mnuFilePrintXL.Enabled
      End With

      ' Starts out true. The load-failure path and the Catch block set it back to false, so
      ' callers can tell whether the form finished setting up.
      EZQforms.FormLoadedOK = True

      With ProcFlags
        .NeedToSave = False
        .OKToSave = False
      End With

      ' The plan is cleared first so that UpdateSamplePlan_SamplingType writes its codes onto a
      ' reset SPlan.
      ClearSplan(False)

      Call UpdateSamplePlan_SamplingType()
      ' An empty first file name selects the new-evaluation path. Any other value is treated as
      ' files to read.
      If sEZQFile(0) Is String.Empty Then
        ' A new evaluation has no strata until Next reads them; an earlier run's are dropped.
        Strata = Nothing
        spdStrataDefinitions_Sheet1.Columns(0).Visible = False
        spdStrataDefinitions_Sheet1.Columns(1).Visible = False
        spdReviewItemsDetail_Sheet1.Columns(1).Visible = False
        spdReviewItemsDetail_Sheet1.Columns(2).Visible = False

        ApplySpreadTemplate_StrataDefinitions()
        ApplySpreadTemplate_Detail()

        SizeRowsAndCols(spdReviewItemsDetail_Sheet1, True, 1.1, 1.1)

        ' A single dollar-unit sample is limited to one stratum. If this changes the value, the
        ' ValueChanged handler sets the strata spread to 2 rows.
        If Samp_Inf.bDUSsngl Then
          UpDown_NumberOfStrata.Value = 1
          UpDown_NumberOfStrata.Enabled = False
          lblNumOfStrata.Enabled = False
        End If

        Samp_Inf.IsNewApp = True
      Else
        ' A failed read stops construction here. Tab titles, key maps and the rest of the setup
        ' below are skipped.
        If Not bRead_EZQFile_or_EZQFiles() Then
          EZQforms.FormLoadedOK = False
          Exit Sub
        End If

        If sEZQFile.Length = 1 Then
          EZQforms.Main.ToolStripStatusLabel1.Text = sEZQFile(0)
        Else
          EZQforms.Main.ToolStripStatusLabel1.Text = "Multiple files.  Click here for list"
        End If

        Samp_Inf.IsNewApp = False
      End If

      ' Each tab's Tag holds its window title. Me.Text is copied from the selected tab's Tag. Only
      ' tabs 0 to 2 receive the sample-type prefix, so tab 3 stays blank. For example, a
      ' physical-unit-only sample titles tab 0 "Physical Unit Sample Evaluation:  Strata profile
      ' of the universe".
      TabControl.TabPages.Item(0).Tag = "Strata profile of the universe"
      TabControl.TabPages.Item(1).Tag = "Findings for items selected for review"

      TabControl.TabPages.Item(2).Tag = "Projection of sample results"

      TabControl.TabPages.Item(3).Tag = ""

      If Samp_Inf.bDUSsngl Or Samp_Inf.bDUSmult Then 'Revised 20110602
        SampType = "Dollar Unit Sample Evaluation:  "
      ElseIf Samp_Inf.bPusOnly Then
        SampType = "Physical Unit Sample Evaluation:  "
      Else
        SampType = "Sample Evaluation:  "
      End If
      TabControl.TabPages(0).Tag = SampType + TabControl.TabPages(0).Tag
      TabControl.TabPages(1).Tag = SampType + TabControl.TabPages(1).Tag
      TabControl.TabPages(2).Tag = SampType + TabControl.TabPages(2).Tag

      ' WhenFocused maps Delete and the clipboard keys to value-only actions and makes Enter move
      ' to the next column. The WhenAncestorOfFocused maps repeat Enter so it still moves on while
      ' a child of the spread, such as an active cell editor, has focus.
      Dim im, im1, im2, im3 As FarPoint.Win.Spread.InputMap
      im = spdReviewItemsDetail.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
      im.Put(New Keystroke(Keys.Delete, Keys.None), SpreadActions.ClearSelectedCellsData)
      im.Put(New Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopyValues)
      im.Put(New Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCutDataOnly)
      im.Put(New Keystroke(Keys.V, Keys.Control), SpreadActions.ClipboardPasteValues)
      im.Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
      im1 = spdStrataDefinitions.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
      im1.Put(New Keystroke(Keys.Delete, Keys.None), FarPoint.Win.Spread.SpreadActions.ClearSelectedCellsData)
      im1.Put(New Keystroke(Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyValues)
      im1.Put(New Keystroke(Keys.X, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCutDataOnly)
      im1.Put(New Keystroke(Keys.V, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteValues)
      im1.Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)

      im2 = spdReviewItemsDetail.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
      im2.Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
      im3 = spdStrataDefinitions.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
      im3.Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)

      If Samp_Inf.bDUSsngl Then
        EZQforms.Main.Text = "EZ-Quant Dollar Unit Sample Evaluation"
      ElseIf Samp_Inf.bMixed Then
        EZQforms.Main.Text = "EZ-Quant Sample Evaluation"
      Else
        EZQforms.Main.Text = "EZ-Quant Physical Unit Sample Evaluation"
      End If

      sNewWSname = "Strata Profile"

      ' Lists the tab indices in navigation order. Next looks up the current tab's position i and
      ' shows i + 1; Back shows iTabOrder(i - 1). For example, from tab 1 Next shows tab 2.
      ReDim iTabOrder(2)
      iTabOrder(0) = 0
      iTabOrder(1) = 1
      iTabOrder(2) = 2
      TabControl.SelectTab(iTabOrder(0))

      ' Overrides the earlier call so that Back is disabled on the first tab.
      SetNavButtons(Me.btnBack, False, Nothing, False, Nothing, False)

      Me.Text = TabControl.SelectedTab.Tag

      ContextMenuDataSpread.MenuStrip = ContextMenuSpread

      PrepareStrataInfoTab(Me)

      AppDateTime = String.Empty

    Catch ex As Exception
      EZQforms.FormLoadedOK = False
      Display_Error(ex.Message, Err.Number, "Initializing form")
    End Try
  End Sub

  ''' <summary>
  ''' True for tabs 0, 1 and 3. Tab 2, the projection, is the only tab that turns printing to Excel
  ''' off.
  ''' </summary>
  Private Function EnablePrint() As Boolean

    'all except Summary tab
    Return TabControl.SelectedIndex = 0 Or TabControl.SelectedIndex = 1 Or TabControl.SelectedIndex = 3

  End Function

  ''' <summary>
  ''' Sets the fixed plan codes, with iApp1 and iEval2 set to 2 only for a single dollar-unit
  ''' sample. If the sample plan form is open, its radio buttons are made to match and SPlan_ChkTab
  ''' is run for tabs 1, 4 and 6.
  ''' </summary>
  Private Sub UpdateSamplePlan_SamplingType()
    With SPlan
      .iSamplTest = 1
      .iApp2 = 1
      .iEval1 = 1

      If Samp_Inf.bDUSsngl Then
        .iApp1 = 2  'dollar value
        .iEval2 = 2  'dollar value
      Else
        .iApp1 = 1
        .iEval2 = 1
      End If
    End With

    If FormExists(EZQforms.SamplePlan) Then
      With EZQforms.SamplePlan
        .rbtnTestingVar.Checked = True
        .rbtnSampling_Var.Checked = True

        If SPlan.iApp1 = 1 Then
          .rbtnPhysUnit.Checked = True
        ElseIf SPlan.iApp1 = 2 Then
          .rbtnDlrUnit.Checked = True
        End If

        .rbtnEvaluation_automated.Checked = True

        If SPlan.iEval1 = 1 Then
          .rbtnEZQ_PUS_eval.Checked = True
        ElseIf SPlan.iEval1 = 2 Then
          .rbtnEZQ_DUS_eval.Checked = True
        End If

        .SPlan_ChkTab(1)
        .SPlan_ChkTab(4)
        .SPlan_ChkTab(6)
      End With
    End If
  End Sub

  ''' <summary>
  ''' Clears the status label, resets sEZQFile to a one-element array, clears the plan and closes
  ''' the sample plan form. Errors are ignored. Finally always drops the global form reference so a
  ''' new instance can be created.
  ''' </summary>
  Private Sub SampleEvaluator_Amounts_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Try
      'close other forms
      EZQforms.Main.ToolStripStatusLabel1.Text = String.Empty
      ReDim sEZQFile(0)
      ClearSplan(False)
      If FormExists(EZQforms.SamplePlan) Then EZQforms.SamplePlan.Close()

      ExcelCleanUp()
      WordCleanUp()
    Catch

    Finally
      EZQforms.Evaluation_Amounts = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' The save prompt appears whenever both save flags are set, which the constructor clears. It
  ''' runs before the exit question, so a file can be saved even when the user then answers No and
  ''' the form stays open.
  ''' </summary>
  Private Sub SampleEvaluator_Amounts_form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Dim Msg, MsgBoxHead, MsgBuffs As String

    If ProcFlags.NeedToSave And ProcFlags.OKToSave Then
      Msg = "Save sample to file?"
      MsgBoxHead = "EZ-Quant Sampling"
      MsgBuffs = "/Y/n"
      If Display_Dialog(Msg, MsgBoxHead, MsgBuffs) = Windows.Forms.DialogResult.Yes Then SampleFileSave(False)
    End If

    If CloseClicked Then
      CloseClicked = False
      Msg = "Exit sample evaluation application?"
      MsgBoxHead = "EZ-Quant Sampling"
      MsgBuffs = "/Y/n"
      e.Cancel = Display_Dialog(Msg, MsgBoxHead, MsgBuffs) = Windows.Forms.DialogResult.No
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    CloseClicked = True
    Me.Close()

  End Sub

  ''' <summary>
  ''' Fills the instruction labels on the form it is passed. The second label differs only in its
  ''' last sentence, since a single dollar-unit sample has one sampling stratum.
  ''' </summary>
  Friend Sub PrepareStrataInfoTab(ByVal Frm As SampleEvaluator_Amounts_form)
    Frm.lblTab1_1.Text = "The strata profile in the spreadsheet below is presented for information only."

    Frm.lblTab1_1.Text += "You may view and/or print the information, but it should not be altered at this point in the evaluation." + _
      vbCrLf + vbCrLf + "To proceed, click the Next button to input detailed questioned amounts."

    If Samp_Inf.bDUSsngl Then
      Frm.lblTab1_2.Text = "Specify below whether a high dollar (or full review) stratum is to be included in this evaluation." _
      + vbCrLf + vbCrLf + "For dollar unit sample evaluation, there is a single sampling stratum."
    Else
      Frm.lblTab1_2.Text = "Specify below whether a high dollar (or full review) stratum is to be included in this evaluation." _
      + vbCrLf + vbCrLf + "Also specify the number of sampling strata."

    End If
  End Sub

  ''' <summary>
  ''' On tab 0 the strata data is checked, then read, and for a new evaluation the detail rows are
  ''' then built from those strata. On tab 1 the detail data is checked, read and evaluated. Each
  ''' step runs only if the one before it succeeded, and a failure keeps the current tab. Other tabs
  ''' advance without checks.
  ''' </summary>
  Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
    'Validate current data, get data, change current tab
    Dim ValidateOK As Boolean = True

    Try
      Select Case TabControl.SelectedIndex
        Case 0
          ValidateOK = ChkStrataData(spdStrataDefinitions_Sheet1)
          If ValidateOK Then
            ValidateOK = ReadStrataDefsFromSpread(spdStrataDefinitions_Sheet1)
            If ValidateOK And Samp_Inf.IsNewApp Then SetDetailRowsFromStrata()
          End If

        Case 1
          ValidateOK = ChkDetailData(spdReviewItemsDetail_Sheet1)
          If ValidateOK Then
            ValidateOK = ReadDetailDataFromSpread(spdReviewItemsDetail_Sheet1)
            If ValidateOK Then
              ValidateOK = EvaluateSample(spdReviewItemsDetail_Sheet1, spdStrataDefinitions_Sheet1)
            End If
          End If

      End Select

      If ValidateOK Then
        'Change tabs
        For i As Integer = 0 To iTabOrder.Length - 1
          If iTabOrder(i) = TabControl.SelectedIndex Then
            ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, i + 1)  '+1 went back to chronological
            Exit For
          End If
        Next

        EnablePrintToXL = EnablePrint()
      End If

      ' Only tabs 0 and 1 set a sheet name. On tab 2 the previous value, "Review Detail", is kept.
      If TabControl.SelectedIndex = 0 Then
        sNewWSname = "Strata Profile"
      ElseIf TabControl.SelectedIndex = 1 Then
        sNewWSname = "Review Detail"
      End If

    Catch ex As Exception
      Display_Error(ex.Message, Err.Number, "btnNext_Click")
    End Try
  End Sub

  Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
    'revert to prior tab
    Try
      ' Element 0's Indx is read as the position of the top return entry. When it is above zero,
      ' Back jumps to that stored tab. Otherwise it walks iTabOrder from position 1, so the first
      ' tab has no predecessor.
      Dim istk As Integer = ReturnTab(0).Indx

      If istk > 0 Then
        ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, ReturnTab(istk).Indx)
      Else
        For i As Integer = 1 To iTabOrder.Length - 1
          If iTabOrder(i) = TabControl.SelectedIndex Then
            ShowTab(Me, TabControl, Me.btnBack, Me.btnNext, Me.btnCancel, iTabOrder, iTabOrder(i - 1))
            Exit For
          End If
        Next
      End If

      EnablePrintToXL = EnablePrint()

      If TabControl.SelectedIndex = 0 Then
        sNewWSname = "Strata Profile"
      ElseIf TabControl.SelectedIndex = 1 Then
        sNewWSname = "Review Detail"
      End If

    Catch ex As Exception
      Display_Error(ex.Message, Err.Number, "btnBack_Click")
    End Try
  End Sub

  Private Sub chkIncludeHiDlrStratum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeHiDlrStratum.CheckedChanged
    ' The handle check skips changes fired before the control exists. Row 0 is shown only while
    ' the box is checked.
    If chkIncludeHiDlrStratum.IsHandleCreated Then spdStrataDefinitions.ActiveSheet.Rows(0).Visible = chkIncludeHiDlrStratum.CheckState = CheckState.Checked
  End Sub

  Private Sub UpDown_NumberOfStrata_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown_NumberOfStrata.ValueChanged
    ' One row per sampling stratum plus row 0, which the high-dollar checkbox shows or hides. For
    ' example, 3 strata give 4 rows.
    spdStrataDefinitions_Sheet1.RowCount = CInt(UpDown_NumberOfStrata.Value + 1)
  End Sub

End Class
