<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SamplePlan_form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, the Handles clauses further down can attach
    ''' to their events. rbtnFrameIncludesExcludes is the fourth button of plan group 5, so checking
    ''' it stores code 4 in SPlan.iFrameRec.
    ''' </summary>
    Friend WithEvents lblEvaluationTool_other As Label
    Friend WithEvents txtEvaluationTool_other As RichTextBox
    Friend WithEvents rbtnFrameIncludesExcludes As RadioButton
    Friend WithEvents TableLayoutPanel_Tab3d As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab3b As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab7b As TableLayoutPanel
    Friend WithEvents grpPrecGoals_Var As GroupBox
    Friend WithEvents txtDesiredConfidence As TextBox
    Friend WithEvents txtDesiredPrecision As TextBox
    Friend WithEvents lblDesiredConfidence As Label
    Friend WithEvents lblDesiredPrecision As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtSampleSize As TextBox
    Friend WithEvents lblSampleSize As Label
    Friend WithEvents TableLayoutPanel_Tab7c As TableLayoutPanel
    Friend WithEvents lblPrecGoals_Att As Label
    Friend WithEvents txtPrecGoals_Att_CERs As RichTextBox
    Friend WithEvents lblPrecGoals_Att_CERs As Label
    Friend WithEvents TableLayoutPanel_Tab7d As TableLayoutPanel
    Friend WithEvents lblSampleSize_Att As Label
    Friend WithEvents txtSampleSize_Att As RichTextBox
    Friend WithEvents lblSampleSize_Att_2 As Label
    Friend WithEvents grpAutomatedEvaluationTool_Att As GroupBox
    Friend WithEvents rbtnOtherAtt_eval As RadioButton
    Friend WithEvents TableLayoutPanel_Tab7e As TableLayoutPanel
    Friend WithEvents lblPrecGoals_Att_FARs As Label
    Friend WithEvents txtPrecGoals_Att_FARs As RichTextBox
    ''' <summary>
    ''' The Click handlers for these three buttons are near the end of the class. Import and Clear
    ''' repaint the whole form from SPlan. Save first stores the page that is open.
    ''' </summary>
    Friend WithEvents btnImportSplan As Button
    Friend WithEvents btnClearSplan As Button
    Friend WithEvents btnSaveSplan As Button
    Friend WithEvents Tool_Show_ToWord As ToolStripButton
    Friend WithEvents pnlProgressbar As Panel
    ''' <summary>
    ''' The type is spelled out in full because the field itself is named ProgressBar, and inside
    ''' this class that name refers to the field.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_ProgressBar As Label

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form. CloseClicked starts as False and
    ''' stays False until code in the form sets it.
    ''' </summary>
    Dim CloseClicked As Boolean
    ''' <summary>
    ''' These String fields hold Nothing until they are assigned, so code that reads them earlier
    ''' gets Nothing.
    ''' </summary>
    Dim PrecisionGoalLabelText_Var As String
    ''' <summary>
    ''' New fills the _Att texts with fixed strings. ShowControlsForPlan swaps between the _Att and
    ''' _Var texts on the three precision, confidence and sample-size labels.
    ''' </summary>
    Dim PrecisionGoalLabelText_Att As String
    Dim ConfidenceGoalLabelText_Var As String
    Dim ConfidenceGoalLabelText_Att As String
    ''' <summary>
    ''' Despite the lbl prefix this is a String, not a control, and it is separate from the
    ''' lblSampleSize Label declared above. Assigning one leaves the other unchanged.
    ''' </summary>
    Dim lblSampleSize_Var As String
    ''' <summary>
    ''' New sets this to "Sample size". It replaces the designer text of lblSampleSize only while
    ''' attribute estimation is the chosen type.
    ''' </summary>
    Dim lblSampleSize_AttEst As String

    ''' <summary>
    ''' True while SPlan is being shown in the controls, so the CheckedChanged handlers do not write
    ''' half-set groups back into SPlan.
    ''' </summary>
    Dim bLoading As Boolean

    ''' <summary>
    ''' Builds the form as an MDI child of EZQforms.Main and shows the current plan. FormLoadedOK is
    ''' cleared first and set True only when every step succeeds. An exception, or a stand-alone
    ''' plan file without a [SPLAN] line, leaves it False.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Try
            EZQforms.FormLoadedOK = False
            Me.MdiParent = EZQforms.Main
            ' The designer texts are captured before SPlanToControls runs, because its call to
            ' ShowControlsForPlan may already rewrite these labels with the attribute texts.
            ' Capturing them later could store the wrong text as the variables version.
            PrecisionGoalLabelText_Var = lblDesiredPrecision.Text
            ConfidenceGoalLabelText_Var = lblDesiredConfidence.Text
            lblSampleSize_Var = lblSampleSize.Text
            PrecisionGoalLabelText_Att = "Desired precision.  The largest acceptable difference between the sample error rate" & vbCrLf & "and its upper confidence limit.  (%)"
            ConfidenceGoalLabelText_Att = "Desired confidence level.  Desired assurance that the error rate's confidence" & vbCrLf & "interval will include the actual but unknown error rate.  (Max: 99%)"
            lblSampleSize_AttEst = "Sample size"

            ' A stand-alone plan file holds its header line and the [SPLAN] line before the plan.
            If Samp_Inf.AppId = 20 Then
                ' An unreadable or missing file throws inside bReadSplanFile and reaches the Catch
                ' below. A file without the marker exits here, and the form stays unpopulated.
                If Not bReadSplanFile(SplanFile_StandAlone) Then Exit Sub
            End If
            ' This must follow the file read so the controls show the plan just loaded rather than
            ' the one already in SPlan.
            SPlanToControls()
            ' The handler first stores the selected page's controls back into SPlan. At this point
            ' they hold exactly what SPlanToControls wrote. It then selects page 0 and frames its
            ' label.
            Tab_Label_Click_Handler(0)
            EZQforms.FormLoadedOK = True
        Catch ex As Exception
            EZQforms.FormLoadedOK = False
            Display_Error(ex.Message, Err.Number, "SamplePlan_form_New")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the plan of an .spl file, or of an .ezq file that holds one, into SPlan. False when the
    ''' file holds no [SPLAN] line.
    ''' </summary>
    Private Function bReadSplanFile(ByVal sFile As String) As Boolean
        ' The parser is set up for comma-separated, quote-aware fields, so
        ' SPlan_ReadSettingsFromFile can read fields from it. This function reads only whole
        ' lines.
        Using MyReader As New FileIO.TextFieldParser(sFile)
            MyReader.SetDelimiters(",")
            MyReader.HasFieldsEnclosedInQuotes = True
            ' Skips the header line without checking it.
            MyReader.ReadLine()
            ' The second line is upper-cased and its bracketing quotes are stripped before the
            ' comparison, so "[splan]" in quotes also passes. EndOfData is tested first: on a
            ' one-line or empty file ReadLine would return Nothing, and calling ToUpper on it
            ' would throw.
            If MyReader.EndOfData OrElse StripBracketingQuotes(MyReader.ReadLine.ToUpper) <> "[SPLAN]" Then
                Display_Dialog("The file holds no sampling plan:" & vbNewLine & sFile, "EZ-Quant Sampling Plan", "/O")
                Return False
            End If
            ' The plan is cleared only after the marker is found, so a rejected file leaves the
            ' current SPlan untouched.
            ClearSplan(False)
            ' The reader is handed over positioned just after the [SPLAN] line. It is disposed
            ' when the Using block ends, so all reading must finish inside this call.
            SPlan_ReadSettingsFromFile(MyReader)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' The option groups of the plan, in the order of their SPlan codes: the first button of a group
    ''' is code 1. Both "other" evaluation tools are code 5.
    ''' </summary>
    Private Function PlanGroup(ByVal g As Integer) As RadioButton()
        ' A button's position in its array gives its code, position i being code i+1, and callers
        ' cap codes at 5. For example, rbtnRandomize_Manual at index 2 of group 8 gives code 3. In
        ' group 10, index 4 gives 5 and index 5 gives Min(6, 5) = 5. A new array is built on each
        ' call. Any g outside 0-9 falls to group 10.
        Select Case g
            Case 0 : Return {rbtnTestingVar, rbtnTestingAtt}
            Case 1 : Return {rbtnSampling_Var, rbtnSampling_Att}
            Case 2 : Return {rbtnPhysUnit, rbtnDlrUnit}
            Case 3 : Return {rbtnStratified, rbtnSimple}
            Case 4 : Return {rbtnAttDisc, rbtnAttOneStep, rbtnAttTwoStep, rbtnAttEst, rbtnAttOther}
            Case 5 : Return {rbtnFrameMatches, rbtnFrameIncludes, rbtnFrameExcludes, rbtnFrameIncludesExcludes}
            Case 6 : Return {rbtnSelection_automated, rbtnSelection_manual}
            Case 7 : Return {rbtnSamplingTool_EZQ, rbtnSamplingTool_Other}
            Case 8 : Return {rbtnRandomize_EZQ, rbtnRandomize_OtherAuto, rbtnRandomize_Manual}
            Case 9 : Return {rbtnEvaluation_automated, rbtnEvaluation_manual}
            Case Else : Return {rbtnEZQ_PUS_eval, rbtnEZQ_DUS_eval, rbtnEZQ_AttOneStep_eval, rbtnEZQ_AttTwoStep_eval, rbtnOtherVar_eval, rbtnOtherAtt_eval}
        End Select
    End Function

    ''' <summary>
    ''' The group indices must match PlanGroup case for case. Group 1 maps to iApp2 and group 2 to
    ''' iApp1, so group order does not follow the field numbering. Any g outside 0-9 reads and
    ''' writes iEval2.
    ''' </summary>
    Private Property PlanCode(ByVal g As Integer) As Integer
        Get
            Select Case g
                Case 0 : Return SPlan.iSamplTest
                Case 1 : Return SPlan.iApp2
                Case 2 : Return SPlan.iApp1
                Case 3 : Return SPlan.iApp3
                Case 4 : Return SPlan.iApp4
                Case 5 : Return SPlan.iFrameRec
                Case 6 : Return SPlan.iSel1
                Case 7 : Return SPlan.iSel2
                Case 8 : Return SPlan.iSel3
                Case 9 : Return SPlan.iEval1
                Case Else : Return SPlan.iEval2
            End Select
        End Get
        Set(ByVal value As Integer)
            Select Case g
                Case 0 : SPlan.iSamplTest = value
                Case 1 : SPlan.iApp2 = value
                Case 2 : SPlan.iApp1 = value
                Case 3 : SPlan.iApp3 = value
                Case 4 : SPlan.iApp4 = value
                Case 5 : SPlan.iFrameRec = value
                Case 6 : SPlan.iSel1 = value
                Case 7 : SPlan.iSel2 = value
                Case 8 : SPlan.iSel3 = value
                Case 9 : SPlan.iEval1 = value
                Case Else : SPlan.iEval2 = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Writes the code of a button that became checked to its SPlan field.
    ''' </summary>
    Private Sub PlanOption_CheckedChanged(ByVal Btn As RadioButton)
        ' CheckedChanged fires both on the button losing its check and on the one gaining it. Only
        ' the gaining button writes, so a group's code is written once per change. During
        ' SPlanToControls nothing is written at all.
        If bLoading OrElse Not Btn.Checked Then Exit Sub
        ' Each button appears in exactly one group, so the first match is the only match. A button
        ' found in no group writes nothing, but the visibility refresh below still runs.
        For g As Integer = 0 To 10
            Dim i As Integer = Array.IndexOf(PlanGroup(g), Btn)
            If i >= 0 Then
                ' Example: checking rbtnAttEst finds index 3 in group 4, so SPlan.iApp4 becomes 4.
                PlanCode(g) = Math.Min(i + 1, 5)
                Exit For
            End If
        Next
        ' Entries that depend on the new choice are shown or hidden at once.
        ShowControlsForPlan()
    End Sub

    ''' <summary>
    ''' Shows SPlan in the controls of every page and marks the pages that hold plan entries.
    ''' </summary>
    Private Sub SPlanToControls()
        ' Setting Checked below raises every button's CheckedChanged. With bLoading True those
        ' handlers return before writing codes or refreshing visibility.
        bLoading = True
        Try
            With SPlan
                txtAssignNum.Text = .sAssmtNo
                txtAssignDesc.Text = .sAssmtDesc
                txtObjective.Text = .sObjective
                txtToBeTested.Text = .sError
                txtDefineSampleUnit.Text = .sSampUnit
                txtDefineSampleScope.Text = .sScope
                ' A stored zero is shown as an empty box rather than "0". The same rule applies to
                ' the amount, precision, confidence and sample size.
                txtUniverseItems.Text = If(.dQty = 0, String.Empty, .dQty.ToString)
                txtUniverseAmt.Text = If(.dAmt = 0, String.Empty, .dAmt.ToString)
                txtFrameDesc.Text = .sFrameDesc
                txtSamplingFrame_Extraneous.Text = .sFrameRec1
                txtSamplingFrame_Absence.Text = .sFrameRec2
                txtExplainOtherAttType.Text = .sSplOther
                txtSamplingTool_other.Text = .sTool
                txtRandomize_Describe.Text = .sRandomize
                txtSelection_Describe.Text = .sManualSel
                txtRandomStart.Text = .sSeed
                txtEvaluationTool_other.Text = .sEvalTool
                txtManual_Describe.Text = .sManualEval
                txtDesiredPrecision.Text = If(.dPrec = 0, String.Empty, .dPrec.ToString)
                txtDesiredConfidence.Text = If(.dConf = 0, String.Empty, .dConf.ToString)
                txtSampleSize.Text = If(.lSmpSize = 0, String.Empty, .lSmpSize.ToString)
                txtPrecGoals_Att_CERs.Text = .sCritError
                txtPrecGoals_Att_FARs.Text = .sAlarm
                txtSampleSize_Att.Text = .sAttribSmpSize
            End With
            ' A button is checked exactly when its code equals the group's stored code. A code of
            ' 0, or one above the group's range, leaves every button in that group unchecked. With
            ' code 5 in group 10, both "other" evaluation buttons are set; ShowControlsForPlan
            ' later shows only the one that matches the sampling type.
            For g As Integer = 0 To 10
                Dim Btns() As RadioButton = PlanGroup(g)
                For i As Integer = 0 To Btns.Length - 1
                    Btns(i).Checked = (PlanCode(g) = Math.Min(i + 1, 5))
                Next
            Next
        Finally
            ' Finally resets the flag even if a control throws. A flag left True would make every
            ' later option change go unrecorded.
            bLoading = False
        End Try
        ' This runs once here because the option handlers skipped it while loading.
        ShowControlsForPlan()
        ' All eight page labels are recoloured from the plan just shown.
        For i As Integer = 0 To 7
            SPlan_ChkTab(i)
        Next
    End Sub

    ''' <summary>
    ''' Stores the text entries of page i in SPlan.
    ''' </summary>
    Private Sub SPlan_FromPage(ByVal i As Integer)
        ' Each case mirrors that page's text entries in SPlanToControls. Option buttons are not
        ' read here because their handlers store codes as soon as they change. An index outside
        ' 0-7 stores nothing.
        With SPlan
            Select Case i
                Case 0
                    .sAssmtNo = txtAssignNum.Text
                    .sAssmtDesc = txtAssignDesc.Text
                Case 1
                    .sObjective = txtObjective.Text
                    .sError = txtToBeTested.Text
                Case 2
                    .sSampUnit = txtDefineSampleUnit.Text
                    .sScope = txtDefineSampleScope.Text
                    ' Both universe values are read even when ShowControlsForPlan hides the amount
                    ' panel for attribute sampling. An amount typed earlier therefore still
                    ' reaches SPlan.
                    .dQty = StringToDouble(txtUniverseItems.Text)
                    .dAmt = StringToDouble(txtUniverseAmt.Text)
                Case 3
                    .sFrameDesc = txtFrameDesc.Text
                    .sFrameRec1 = txtSamplingFrame_Extraneous.Text
                    .sFrameRec2 = txtSamplingFrame_Absence.Text
                Case 4
                    .sSplOther = txtExplainOtherAttType.Text
                Case 5
                    .sTool = txtSamplingTool_other.Text
                    .sRandomize = txtRandomize_Describe.Text
                    .sManualSel = txtSelection_Describe.Text
                    .sSeed = txtRandomStart.Text
                Case 6
                    .sEvalTool = txtEvaluationTool_other.Text
                    .sManualEval = txtManual_Describe.Text
                Case 7
                    ' The variables goals and the attribute entries are stored together, whichever
                    ' of their panels is visible.
                    .dPrec = StringToDouble(txtDesiredPrecision.Text)
                    .dConf = StringToDouble(txtDesiredConfidence.Text)
                    .lSmpSize = StringToInt(txtSampleSize.Text)
                    .sCritError = txtPrecGoals_Att_CERs.Text
                    .sAlarm = txtPrecGoals_Att_FARs.Text
                    .sAttribSmpSize = txtSampleSize_Att.Text
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Marks page i's label when SPlan holds entries for that page.
    ''' </summary>
    Friend Sub SPlan_ChkTab(ByVal i As Integer)
        ' bFilled starts False. TabLabel accepts only indices 0-7, so callers must stay within
        ' that range.
        Dim bFilled As Boolean
        With SPlan
            Select Case i
                ' And and Or here evaluate both sides, which is harmless because no operand has
                ' side effects. The page counts as filled when either text is non-empty.
                Case 0 : bFilled = Not (String.IsNullOrEmpty(.sAssmtNo) And String.IsNullOrEmpty(.sAssmtDesc))
                ' Page 1 also counts as filled once a testing option (plan group 0) has a code,
                ' even with both texts empty.
                Case 1 : bFilled = .iSamplTest > 0 Or Not (String.IsNullOrEmpty(.sObjective) And String.IsNullOrEmpty(.sError))
                Case 2 : bFilled = .dQty > 0 Or .dAmt > 0 Or Not (String.IsNullOrEmpty(.sSampUnit) And String.IsNullOrEmpty(.sScope))
                Case 3 : bFilled = .iFrameRec > 0 Or Not String.IsNullOrEmpty(.sFrameDesc)
                ' Only the sampling-type code counts here. Text in sSplOther alone leaves page 4
                ' unmarked.
                Case 4 : bFilled = .iApp2 > 0
                Case 5 : bFilled = .iSel1 > 0 Or Not String.IsNullOrEmpty(.sSeed)
                ' Only the evaluation-method code counts, not the evaluation texts.
                Case 6 : bFilled = .iEval1 > 0
                ' sAlarm is not tested, so false-alarm text alone does not mark page 7.
                Case 7 : bFilled = .dPrec > 0 Or .dConf > 0 Or .lSmpSize > 0 Or Not (String.IsNullOrEmpty(.sCritError) And String.IsNullOrEmpty(.sAttribSmpSize))
            End Select
        End With
        ' A page with no entries goes back to the default control colour, so clearing a plan also
        ' clears the marks.
        TabLabel(i).BackColor = If(bFilled, Color.PaleGreen, SystemColors.Control)
    End Sub

    Private Function TabLabel(ByVal i As Integer) As Label
        ' Builds the label array on each call. An index outside 0-7 throws
        ' IndexOutOfRangeException.
        Return {Tab_Label_0, Tab_Label_1, Tab_Label_2, Tab_Label_3, Tab_Label_4, Tab_Label_5, Tab_Label_6, Tab_Label_7}(i)
    End Function

    ''' <summary>
    ''' Shows only the entries that apply to the options chosen, as SPlan_WriteSettingsToFile writes
    ''' only those.
    ''' </summary>
    Private Sub ShowControlsForPlan()
        ' Visibility is derived only from the buttons' Checked states, not from SPlan. It must
        ' therefore run after the buttons have been set.
        Dim bAtt As Boolean = rbtnSampling_Att.Checked
        ' Estimation counts only under attribute sampling. A checked rbtnAttEst left over from
        ' attribute mode has no effect once variables sampling is chosen.
        Dim bAttEst As Boolean = bAtt And rbtnAttEst.Checked
        pnlUniverseAmt.Visible = Not bAtt
        ' Example: frame code 4 (rbtnFrameIncludesExcludes) shows both the extraneous-records
        ' panel and the absent-records panel. Code 2 shows only the first, and code 3 only the
        ' second.
        TableLayoutPanel_Tab3c.Visible = rbtnFrameIncludes.Checked Or rbtnFrameIncludesExcludes.Checked
        TableLayoutPanel_Tab3d.Visible = rbtnFrameExcludes.Checked Or rbtnFrameIncludesExcludes.Checked
        grpSamplingApproach.Visible = Not bAtt
        grpStratification.Visible = Not bAtt
        grpAttSamplingTypeAtt.Visible = bAtt
        TableLayoutPanel_Tab4b.Visible = bAtt And rbtnAttOther.Checked
        grpAutomatedSelectionTool.Visible = rbtnSelection_automated.Checked
        TableLayoutPanel_Tab5b.Visible = rbtnSelection_automated.Checked And rbtnSamplingTool_Other.Checked
        grpManualSelection.Visible = rbtnSelection_manual.Checked
        TableLayoutPanel_Tab5c.Visible = rbtnSelection_manual.Checked And (rbtnRandomize_OtherAuto.Checked Or rbtnRandomize_Manual.Checked)
        TableLayoutPanel_Tab5d.Visible = rbtnSelection_manual.Checked
        TableLayoutPanel_Tab6b.Visible = rbtnEvaluation_manual.Checked
        grpAutomatedEvaluationTool_Var.Visible = rbtnEvaluation_automated.Checked And Not bAtt
        grpAutomatedEvaluationTool_Att.Visible = rbtnEvaluation_automated.Checked And bAtt
        ' The "other tool" text panel appears only for the other-tool button of the evaluation
        ' group that is currently visible.
        TableLayoutPanel_Tab6c.Visible = rbtnEvaluation_automated.Checked And ((Not bAtt And rbtnOtherVar_eval.Checked) Or (bAtt And rbtnOtherAtt_eval.Checked))
        ' Tab7b is exactly the negation of Tab7c. Variables sampling or attribute estimation shows
        ' the precision/confidence/size entries; every other attribute type shows the error-rate
        ' entries instead.
        TableLayoutPanel_Tab7b.Visible = Not bAtt Or bAttEst
        TableLayoutPanel_Tab7c.Visible = bAtt And Not bAttEst
        ' The false-alarm entries apply only to the one-step and two-step attribute types.
        TableLayoutPanel_Tab7e.Visible = bAtt And (rbtnAttOneStep.Checked Or rbtnAttTwoStep.Checked)
        TableLayoutPanel_Tab7d.Visible = bAtt And Not bAttEst
        ' Under attribute estimation, the shared precision, confidence and size boxes get
        ' attribute wording. Otherwise the designer wording captured in New is put back.
        lblDesiredPrecision.Text = If(bAttEst, PrecisionGoalLabelText_Att, PrecisionGoalLabelText_Var)
        lblDesiredConfidence.Text = If(bAttEst, ConfidenceGoalLabelText_Att, ConfidenceGoalLabelText_Var)
        lblSampleSize.Text = If(bAttEst, lblSampleSize_AttEst, lblSampleSize_Var)
    End Sub

    ''' <summary>
    ''' Page navigation: stores the page being left and shows page i, its label framed.
    ''' </summary>
    Private Sub Tab_Label_Click_Handler(ByVal i As Integer)
        ' The page being left must be stored before SelectTab, because afterwards SelectedIndex
        ' names the new page.
        SPlan_FromPage(Tab_Splan.SelectedIndex)
        SPlan_ChkTab(Tab_Splan.SelectedIndex)
        Tab_Splan.SelectTab(i)
        ' Only the chosen page's label is framed, and all the others lose their frame.
        For j As Integer = 0 To 7
            TabLabel(j).BorderStyle = If(j = i, BorderStyle.FixedSingle, BorderStyle.None)
        Next
    End Sub

    ''' <summary>
    ''' The eight label handlers differ only in the page index they pass.
    ''' </summary>
    Private Sub Tab_Label_0_Click(sender As Object, e As EventArgs) Handles Tab_Label_0.Click
        Tab_Label_Click_Handler(0)
    End Sub
    Private Sub Tab_Label_1_Click(sender As Object, e As EventArgs) Handles Tab_Label_1.Click
        Tab_Label_Click_Handler(1)
    End Sub
    Private Sub Tab_Label_2_Click(sender As Object, e As EventArgs) Handles Tab_Label_2.Click
        Tab_Label_Click_Handler(2)
    End Sub
    Private Sub Tab_Label_3_Click(sender As Object, e As EventArgs) Handles Tab_Label_3.Click
        Tab_Label_Click_Handler(3)
    End Sub
    Private Sub Tab_Label_4_Click(sender As Object, e As EventArgs) Handles Tab_Label_4.Click
        Tab_Label_Click_Handler(4)
    End Sub
    Private Sub Tab_Label_5_Click(sender As Object, e As EventArgs) Handles Tab_Label_5.Click
        Tab_Label_Click_Handler(5)
    End Sub
    Private Sub Tab_Label_6_Click(sender As Object, e As EventArgs) Handles Tab_Label_6.Click
        Tab_Label_Click_Handler(6)
    End Sub
    Private Sub Tab_Label_7_Click(sender As Object, e As EventArgs) Handles Tab_Label_7.Click
        Tab_Label_Click_Handler(7)
    End Sub

    ''' <summary>
    ''' Each Leave handler stores its page and updates the page mark when focus leaves the page,
    ''' however the page was exited.
    ''' </summary>
    Private Sub TabPage0_Leave(sender As Object, e As EventArgs) Handles TabPage0.Leave
        SPlan_FromPage(0) : SPlan_ChkTab(0)
    End Sub
    Private Sub TabPage1_Leave(sender As Object, e As EventArgs) Handles TabPage1.Leave
        SPlan_FromPage(1) : SPlan_ChkTab(1)
    End Sub
    Private Sub TabPage2_Leave(sender As Object, e As EventArgs) Handles TabPage2.Leave
        SPlan_FromPage(2) : SPlan_ChkTab(2)
    End Sub
    Private Sub TabPage3_Leave(sender As Object, e As EventArgs) Handles TabPage3.Leave
        SPlan_FromPage(3) : SPlan_ChkTab(3)
    End Sub
    Private Sub TabPage4_Leave(sender As Object, e As EventArgs) Handles TabPage4.Leave
        SPlan_FromPage(4) : SPlan_ChkTab(4)
    End Sub
    Private Sub TabPage5_Leave(sender As Object, e As EventArgs) Handles TabPage5.Leave
        SPlan_FromPage(5) : SPlan_ChkTab(5)
    End Sub
    Private Sub TabPage6_Leave(sender As Object, e As EventArgs) Handles TabPage6.Leave
        SPlan_FromPage(6) : SPlan_ChkTab(6)
    End Sub
    Private Sub TabPage7_Leave(sender As Object, e As EventArgs) Handles TabPage7.Leave
        SPlan_FromPage(7) : SPlan_ChkTab(7)
    End Sub

    ''' <summary>
    ''' Every option handler routes through PlanOption_CheckedChanged. That call stores the group
    ''' code and refreshes visibility.
    ''' </summary>
    Private Sub rbtnTestingAtt_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnTestingAtt.CheckedChanged
        PlanOption_CheckedChanged(rbtnTestingAtt)
    End Sub
    Private Sub rbtnTestingVar_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnTestingVar.CheckedChanged
        PlanOption_CheckedChanged(rbtnTestingVar)
    End Sub
    Private Sub rbtnSampling_Att_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSampling_Att.CheckedChanged
        PlanOption_CheckedChanged(rbtnSampling_Att)
    End Sub
    Private Sub rbtnSampling_Var_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSampling_Var.CheckedChanged
        PlanOption_CheckedChanged(rbtnSampling_Var)
    End Sub
    Private Sub rbtnPhysUnit_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnPhysUnit.CheckedChanged
        PlanOption_CheckedChanged(rbtnPhysUnit)
    End Sub
    Private Sub rbtnDlrUnit_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnDlrUnit.CheckedChanged
        PlanOption_CheckedChanged(rbtnDlrUnit)
    End Sub
    Private Sub rbtnSimple_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSimple.CheckedChanged
        PlanOption_CheckedChanged(rbtnSimple)
    End Sub
    Private Sub rbtnStratified_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnStratified.CheckedChanged
        PlanOption_CheckedChanged(rbtnStratified)
    End Sub
    Private Sub rbtnAttDisc_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAttDisc.CheckedChanged
        PlanOption_CheckedChanged(rbtnAttDisc)
    End Sub
    Private Sub rbtnAttOneStep_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAttOneStep.CheckedChanged
        PlanOption_CheckedChanged(rbtnAttOneStep)
    End Sub
    Private Sub rbtnAttTwoStep_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAttTwoStep.CheckedChanged
        PlanOption_CheckedChanged(rbtnAttTwoStep)
    End Sub
    Private Sub rbtnAttEst_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAttEst.CheckedChanged
        PlanOption_CheckedChanged(rbtnAttEst)
    End Sub
    Private Sub rbtnAttOther_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnAttOther.CheckedChanged
        PlanOption_CheckedChanged(rbtnAttOther)
    End Sub
    ''' <summary>
    ''' One handler serves two buttons, so the button is taken from sender. Its code still comes
    ''' from its position in group 5.
    ''' </summary>
    Private Sub rbtnFrameMatches_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnFrameMatches.CheckedChanged, rbtnFrameIncludesExcludes.CheckedChanged
        PlanOption_CheckedChanged(CType(sender, RadioButton))
    End Sub
    Private Sub rbtnFrameIncludes_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnFrameIncludes.CheckedChanged
        PlanOption_CheckedChanged(rbtnFrameIncludes)
    End Sub
    Private Sub rbtnFrameExcludes_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnFrameExcludes.CheckedChanged
        PlanOption_CheckedChanged(rbtnFrameExcludes)
    End Sub
    Private Sub rbtnSelection_automated_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSelection_automated.CheckedChanged
        PlanOption_CheckedChanged(rbtnSelection_automated)
    End Sub
    Private Sub rbtnSelection_manual_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSelection_manual.CheckedChanged
        PlanOption_CheckedChanged(rbtnSelection_manual)
    End Sub
    Private Sub rbtnSamplingTool_Other_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSamplingTool_Other.CheckedChanged, rbtnSamplingTool_EZQ.CheckedChanged
        PlanOption_CheckedChanged(CType(sender, RadioButton))
    End Sub
    Private Sub rbtnRandomize_EZQ_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnRandomize_EZQ.CheckedChanged
        PlanOption_CheckedChanged(rbtnRandomize_EZQ)
    End Sub
    Private Sub rbtnRandomize_OtherAuto_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnRandomize_OtherAuto.CheckedChanged
        PlanOption_CheckedChanged(rbtnRandomize_OtherAuto)
    End Sub
    Private Sub rbtnRandomize_Manual_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnRandomize_Manual.CheckedChanged
        PlanOption_CheckedChanged(rbtnRandomize_Manual)
    End Sub
    Private Sub rbtnEvaluation_automated_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnEvaluation_automated.CheckedChanged
        PlanOption_CheckedChanged(rbtnEvaluation_automated)
    End Sub
    Private Sub rbtnEvaluation_manual_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnEvaluation_manual.CheckedChanged
        PlanOption_CheckedChanged(rbtnEvaluation_manual)
    End Sub
    ''' <summary>
    ''' All six evaluation-tool buttons share this handler. The two "other" buttons both store code
    ''' 5 in iEval2.
    ''' </summary>
    Private Sub rbtnOtherVar_eval_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnOtherVar_eval.CheckedChanged, rbtnOtherAtt_eval.CheckedChanged,
            rbtnEZQ_PUS_eval.CheckedChanged, rbtnEZQ_DUS_eval.CheckedChanged, rbtnEZQ_AttOneStep_eval.CheckedChanged, rbtnEZQ_AttTwoStep_eval.CheckedChanged
        PlanOption_CheckedChanged(CType(sender, RadioButton))
    End Sub

    Private Sub txtRandomStart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRandomStart.KeyPress
        ' Keystrokes are filtered through NumericOnlyTBox. The three numeric boxes differ only in
        ' the numbers passed to it.
        NumericOnlyTBox(txtRandomStart, e, 9, 0, False)
    End Sub
    Private Sub txtUniverseAmt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUniverseAmt.KeyPress
        NumericOnlyTBox(txtUniverseAmt, e, 15, 2, False)
    End Sub
    Private Sub txtUniverseItems_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUniverseItems.KeyPress
        NumericOnlyTBox(txtUniverseItems, e, 15, 0, False)
    End Sub

    Private Sub btnImportSplan_Click(sender As Object, e As EventArgs) Handles btnImportSplan.Click
        Try
            ' The open dialog clears sEZQFile(0); the file of an open application is kept.
            Dim sKeep As String = sEZQFile(0)
            Dim bOK As Boolean = bGet_EZQFile("Open", "spl")
            ' The saved path is restored whether or not a file was chosen.
            sEZQFile(0) = sKeep
            If Not bOK Then Exit Sub
            ' When the file lacks [SPLAN], bReadSplanFile shows its message and returns False
            ' before clearing anything. The plan and the controls then stay as they were.
            If bReadSplanFile(SplanFile_StandAlone) Then SPlanToControls()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnImportSplan_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the plan alone: a header line that bIsEzqSamplingFile takes as a plan file, then the
    ''' [SPLAN] block.
    ''' </summary>
    Private Sub btnSaveSplan_Click(sender As Object, e As EventArgs) Handles btnSaveSplan.Click
        Try
            ' The open page is stored first, because its Leave handler may not have run yet and
            ' its latest edits would be missing from the file.
            SPlan_FromPage(Tab_Splan.SelectedIndex)
            If Not bGet_EZQFile("Save", "spl") Then Exit Sub
            ' This StreamWriter constructor overwrites any existing file at that path rather than
            ' appending.
            Using OutFile As New IO.StreamWriter(SplanFile_StandAlone)
                ' The version text uses Major, Minor and Revision and skips the Build component.
                OutFile.Write(QtL("EZ-QuantS Ver " & My.Application.Info.Version.Major.ToString & "." &
                    My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Revision.ToString & ", Sampling Plan"))
                ' SPlan_WriteSettingsToFile follows the header with the [SPLAN] block that
                ' bReadSplanFile looks for on the second line.
                SPlan_WriteSettingsToFile(OutFile)
            End Using
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnSaveSplan_Click")
        End Try
    End Sub

    Private Sub btnClearSplan_Click(sender As Object, e As EventArgs) Handles btnClearSplan.Click
        ' The plan is cleared first, then repainted. SPlanToControls also resets the eight page
        ' marks.
        ClearSplan()
        SPlanToControls()
    End Sub

    Private Sub Tool_Show_ToWord_Click(sender As Object, e As EventArgs) Handles Tool_Show_ToWord.Click
        ' The open page is stored so the Word copy includes edits not yet saved by a Leave
        ' handler.
        SPlan_FromPage(Tab_Splan.SelectedIndex)
        Prt_SplanToWord()
    End Sub

    ''' <summary>
    ''' The plan is printed, or previewed, from the Word document Prt_SplanToWord builds.
    ''' </summary>
    Private Sub Tool_Show_Prt_Click(sender As Object, e As EventArgs) Handles Tool_Show_Prt.Click
        Try
            ' Builds the Word document first. Printing is skipped when no Word instance is held in
            ' MyWord.
            Tool_Show_ToWord_Click(sender, e)
            If MyWord IsNot Nothing Then MyWord.ActiveDocument.PrintOut()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Tool_Show_Prt_Click")
        End Try
    End Sub

    Private Sub Tool_Show_PrtPvw_Click(sender As Object, e As EventArgs) Handles Tool_Show_PrtPvw.Click
        Try
            ' Same sequence as printing, but shows Word's print preview of the active document.
            Tool_Show_ToWord_Click(sender, e)
            If MyWord IsNot Nothing Then MyWord.ActiveDocument.PrintPreview()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "Tool_Show_PrtPvw_Click")
        End Try
    End Sub

    Private Sub Tool_Show_Close_Click(sender As Object, e As EventArgs) Handles Tool_Show_Close.Click
        ' Closing raises FormClosed below, which clears the form's reference and restores the
        ' previous form.
        Close()
    End Sub

    Private Sub SamplePlan_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the shared reference lets other code see that no plan form is open.
        EZQforms.SamplePlan = Nothing
        ' A stand-alone plan's path is not left as the data file that the next application saves to.
        If Samp_Inf.AppId = 20 Then ReDim sEZQFile(0)
        ' This runs last, after the shared state has been reset for the next form.
        EnablePredecessorForm()
    End Sub

End Class
