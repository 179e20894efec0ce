Partial Class SamplePlan_form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SamplePlan_form))
        Me.TableLayoutPanel_form = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_Splan = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab0 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAssignNum = New System.Windows.Forms.Label()
        Me.txtAssignNum = New System.Windows.Forms.TextBox()
        Me.lblAssignDesc = New System.Windows.Forms.Label()
        Me.txtAssignDesc = New System.Windows.Forms.RichTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpTestingFor = New System.Windows.Forms.GroupBox()
        Me.rbtnTestingAtt = New System.Windows.Forms.RadioButton()
        Me.rbtnTestingVar = New System.Windows.Forms.RadioButton()
        Me.lblObjective = New System.Windows.Forms.Label()
        Me.txtObjective = New System.Windows.Forms.RichTextBox()
        Me.lblToBeTested = New System.Windows.Forms.Label()
        Me.txtToBeTested = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDefineSampleUnit = New System.Windows.Forms.Label()
        Me.lblDefineSampleScope = New System.Windows.Forms.Label()
        Me.pnlUniverseItems = New System.Windows.Forms.Panel()
        Me.txtUniverseItems = New System.Windows.Forms.TextBox()
        Me.lblUniverseItems = New System.Windows.Forms.Label()
        Me.pnlUniverseAmt = New System.Windows.Forms.Panel()
        Me.txtUniverseAmt = New System.Windows.Forms.TextBox()
        Me.lblUniverseAmt = New System.Windows.Forms.Label()
        Me.txtDefineSampleUnit = New System.Windows.Forms.RichTextBox()
        Me.txtDefineSampleScope = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab3 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpReconciliation = New System.Windows.Forms.GroupBox()
        Me.rbtnFrameIncludesExcludes = New System.Windows.Forms.RadioButton()
        Me.rbtnFrameExcludes = New System.Windows.Forms.RadioButton()
        Me.rbtnFrameIncludes = New System.Windows.Forms.RadioButton()
        Me.rbtnFrameMatches = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Tab3c = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSamplingFrame_Extraneous = New System.Windows.Forms.Label()
        Me.txtSamplingFrame_Extraneous = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel_Tab3d = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSamplingFrame_Absence = New System.Windows.Forms.RichTextBox()
        Me.lblSamplingFrame_Absence = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Tab3b = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFrameDesc = New System.Windows.Forms.RichTextBox()
        Me.lblFrameDesc = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab4 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpSamplingFor = New System.Windows.Forms.GroupBox()
        Me.rbtnSampling_Att = New System.Windows.Forms.RadioButton()
        Me.rbtnSampling_Var = New System.Windows.Forms.RadioButton()
        Me.grpSamplingApproach = New System.Windows.Forms.GroupBox()
        Me.rbtnDlrUnit = New System.Windows.Forms.RadioButton()
        Me.rbtnPhysUnit = New System.Windows.Forms.RadioButton()
        Me.grpAttSamplingTypeAtt = New System.Windows.Forms.GroupBox()
        Me.rbtnAttOther = New System.Windows.Forms.RadioButton()
        Me.rbtnAttEst = New System.Windows.Forms.RadioButton()
        Me.rbtnAttTwoStep = New System.Windows.Forms.RadioButton()
        Me.rbtnAttOneStep = New System.Windows.Forms.RadioButton()
        Me.rbtnAttDisc = New System.Windows.Forms.RadioButton()
        Me.grpStratification = New System.Windows.Forms.GroupBox()
        Me.rbtnSimple = New System.Windows.Forms.RadioButton()
        Me.rbtnStratified = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Tab4b = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExplainOther_Approach = New System.Windows.Forms.Label()
        Me.txtExplainOtherAttType = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab5 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpSelectionMethod = New System.Windows.Forms.GroupBox()
        Me.lblRandomStart = New System.Windows.Forms.Label()
        Me.txtRandomStart = New System.Windows.Forms.TextBox()
        Me.rbtnSelection_manual = New System.Windows.Forms.RadioButton()
        Me.rbtnSelection_automated = New System.Windows.Forms.RadioButton()
        Me.grpAutomatedSelectionTool = New System.Windows.Forms.GroupBox()
        Me.rbtnSamplingTool_Other = New System.Windows.Forms.RadioButton()
        Me.rbtnSamplingTool_EZQ = New System.Windows.Forms.RadioButton()
        Me.grpManualSelection = New System.Windows.Forms.GroupBox()
        Me.rbtnRandomize_Manual = New System.Windows.Forms.RadioButton()
        Me.rbtnRandomize_OtherAuto = New System.Windows.Forms.RadioButton()
        Me.rbtnRandomize_EZQ = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Tab5d = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSelection_Describe = New System.Windows.Forms.Label()
        Me.txtSelection_Describe = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel_Tab5b = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSamplingTool_other = New System.Windows.Forms.Label()
        Me.txtSamplingTool_other = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel_Tab5c = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRandomize_Describe = New System.Windows.Forms.Label()
        Me.txtRandomize_Describe = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab6 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpEvaluationMethod = New System.Windows.Forms.GroupBox()
        Me.rbtnEvaluation_manual = New System.Windows.Forms.RadioButton()
        Me.rbtnEvaluation_automated = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Tab6b = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEvaluation_Describe = New System.Windows.Forms.Label()
        Me.txtManual_Describe = New System.Windows.Forms.RichTextBox()
        Me.grpAutomatedEvaluationTool_Var = New System.Windows.Forms.GroupBox()
        Me.rbtnOtherVar_eval = New System.Windows.Forms.RadioButton()
        Me.rbtnEZQ_DUS_eval = New System.Windows.Forms.RadioButton()
        Me.rbtnEZQ_PUS_eval = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Tab6c = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEvaluationTool_other = New System.Windows.Forms.Label()
        Me.txtEvaluationTool_other = New System.Windows.Forms.RichTextBox()
        Me.grpAutomatedEvaluationTool_Att = New System.Windows.Forms.GroupBox()
        Me.rbtnOtherAtt_eval = New System.Windows.Forms.RadioButton()
        Me.rbtnEZQ_AttOneStep_eval = New System.Windows.Forms.RadioButton()
        Me.rbtnEZQ_AttTwoStep_eval = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel_Tab7b = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSampleSize = New System.Windows.Forms.TextBox()
        Me.lblSampleSize = New System.Windows.Forms.Label()
        Me.grpPrecGoals_Var = New System.Windows.Forms.GroupBox()
        Me.txtDesiredConfidence = New System.Windows.Forms.TextBox()
        Me.txtDesiredPrecision = New System.Windows.Forms.TextBox()
        Me.lblDesiredConfidence = New System.Windows.Forms.Label()
        Me.lblDesiredPrecision = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Tab7c = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPrecGoals_Att = New System.Windows.Forms.Label()
        Me.txtPrecGoals_Att_CERs = New System.Windows.Forms.RichTextBox()
        Me.lblPrecGoals_Att_CERs = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Tab7d = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSampleSize_Att = New System.Windows.Forms.Label()
        Me.txtSampleSize_Att = New System.Windows.Forms.RichTextBox()
        Me.lblSampleSize_Att_2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Tab7e = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPrecGoals_Att_FARs = New System.Windows.Forms.Label()
        Me.txtPrecGoals_Att_FARs = New System.Windows.Forms.RichTextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlProgressbar = New System.Windows.Forms.Panel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lbl_ProgressBar = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.btnSaveSplan = New System.Windows.Forms.Button()
        Me.btnImportSplan = New System.Windows.Forms.Button()
        Me.btnClearSplan = New System.Windows.Forms.Button()
        Me.ToolStrip_Plan = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToWord = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel_TabTops = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_Label_7 = New System.Windows.Forms.Label()
        Me.Tab_Label_4 = New System.Windows.Forms.Label()
        Me.Tab_Label_3 = New System.Windows.Forms.Label()
        Me.Tab_Label_2 = New System.Windows.Forms.Label()
        Me.Tab_Label_1 = New System.Windows.Forms.Label()
        Me.Tab_Label_0 = New System.Windows.Forms.Label()
        Me.Tab_Label_6 = New System.Windows.Forms.Label()
        Me.Tab_Label_5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_form.SuspendLayout()
        Me.Tab_Splan.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel_Tab0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel_Tab1.SuspendLayout()
        Me.grpTestingFor.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel_Tab2.SuspendLayout()
        Me.pnlUniverseItems.SuspendLayout()
        Me.pnlUniverseAmt.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel_Tab3.SuspendLayout()
        Me.grpReconciliation.SuspendLayout()
        Me.TableLayoutPanel_Tab3c.SuspendLayout()
        Me.TableLayoutPanel_Tab3d.SuspendLayout()
        Me.TableLayoutPanel_Tab3b.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel_Tab4.SuspendLayout()
        Me.grpSamplingFor.SuspendLayout()
        Me.grpSamplingApproach.SuspendLayout()
        Me.grpAttSamplingTypeAtt.SuspendLayout()
        Me.grpStratification.SuspendLayout()
        Me.TableLayoutPanel_Tab4b.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel_Tab5.SuspendLayout()
        Me.grpSelectionMethod.SuspendLayout()
        Me.grpAutomatedSelectionTool.SuspendLayout()
        Me.grpManualSelection.SuspendLayout()
        Me.TableLayoutPanel_Tab5d.SuspendLayout()
        Me.TableLayoutPanel_Tab5b.SuspendLayout()
        Me.TableLayoutPanel_Tab5c.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel_Tab6.SuspendLayout()
        Me.grpEvaluationMethod.SuspendLayout()
        Me.TableLayoutPanel_Tab6b.SuspendLayout()
        Me.grpAutomatedEvaluationTool_Var.SuspendLayout()
        Me.TableLayoutPanel_Tab6c.SuspendLayout()
        Me.grpAutomatedEvaluationTool_Att.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TableLayoutPanel_Tab7.SuspendLayout()
        Me.TableLayoutPanel_Tab7b.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpPrecGoals_Var.SuspendLayout()
        Me.TableLayoutPanel_Tab7c.SuspendLayout()
        Me.TableLayoutPanel_Tab7d.SuspendLayout()
        Me.TableLayoutPanel_Tab7e.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.pnlProgressbar.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.ToolStrip_Plan.SuspendLayout()
        Me.TableLayoutPanel_TabTops.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_form
        '
        Me.TableLayoutPanel_form.ColumnCount = 1
        Me.TableLayoutPanel_form.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_form.Controls.Add(Me.Tab_Splan, 0, 1)
        Me.TableLayoutPanel_form.Controls.Add(Me.pnlProgressbar, 0, 2)
        Me.TableLayoutPanel_form.Controls.Add(Me.Panel13, 0, 3)
        Me.TableLayoutPanel_form.Controls.Add(Me.TableLayoutPanel_TabTops, 0, 0)
        Me.TableLayoutPanel_form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_form.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_form.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel_form.Name = "TableLayoutPanel_form"
        Me.TableLayoutPanel_form.RowCount = 4
        Me.TableLayoutPanel_form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel_form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel_form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_form.Size = New System.Drawing.Size(709, 746)
        Me.TableLayoutPanel_form.TabIndex = 0
        '
        'Tab_Splan
        '
        Me.Tab_Splan.Controls.Add(Me.TabPage0)
        Me.Tab_Splan.Controls.Add(Me.TabPage1)
        Me.Tab_Splan.Controls.Add(Me.TabPage2)
        Me.Tab_Splan.Controls.Add(Me.TabPage3)
        Me.Tab_Splan.Controls.Add(Me.TabPage4)
        Me.Tab_Splan.Controls.Add(Me.TabPage5)
        Me.Tab_Splan.Controls.Add(Me.TabPage6)
        Me.Tab_Splan.Controls.Add(Me.TabPage7)
        Me.Tab_Splan.Controls.Add(Me.TabPage8)
        Me.Tab_Splan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Splan.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Splan.ItemSize = New System.Drawing.Size(80, 10)
        Me.Tab_Splan.Location = New System.Drawing.Point(3, 55)
        Me.Tab_Splan.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Tab_Splan.Name = "Tab_Splan"
        Me.Tab_Splan.SelectedIndex = 0
        Me.Tab_Splan.Size = New System.Drawing.Size(703, 632)
        Me.Tab_Splan.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.Tab_Splan.TabIndex = 0
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel_Tab0)
        Me.TabPage0.Location = New System.Drawing.Point(4, 14)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage0.Size = New System.Drawing.Size(695, 614)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Assmt #, Descript"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab0
        '
        Me.TableLayoutPanel_Tab0.ColumnCount = 3
        Me.TableLayoutPanel_Tab0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.lblAssignNum, 1, 0)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.txtAssignNum, 1, 1)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.lblAssignDesc, 1, 2)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.txtAssignDesc, 1, 3)
        Me.TableLayoutPanel_Tab0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab0.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanel_Tab0.Name = "TableLayoutPanel_Tab0"
        Me.TableLayoutPanel_Tab0.RowCount = 5
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab0.Size = New System.Drawing.Size(687, 604)
        Me.TableLayoutPanel_Tab0.TabIndex = 2
        '
        'lblAssignNum
        '
        Me.lblAssignNum.AutoSize = True
        Me.lblAssignNum.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblAssignNum.Location = New System.Drawing.Point(53, 30)
        Me.lblAssignNum.Name = "lblAssignNum"
        Me.lblAssignNum.Size = New System.Drawing.Size(581, 20)
        Me.lblAssignNum.TabIndex = 6
        Me.lblAssignNum.Text = "Assignment Number"
        Me.lblAssignNum.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtAssignNum
        '
        Me.txtAssignNum.Location = New System.Drawing.Point(53, 53)
        Me.txtAssignNum.Name = "txtAssignNum"
        Me.txtAssignNum.Size = New System.Drawing.Size(258, 26)
        Me.txtAssignNum.TabIndex = 7
        '
        'lblAssignDesc
        '
        Me.lblAssignDesc.AutoSize = True
        Me.lblAssignDesc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblAssignDesc.Location = New System.Drawing.Point(53, 95)
        Me.lblAssignDesc.Name = "lblAssignDesc"
        Me.lblAssignDesc.Size = New System.Drawing.Size(581, 20)
        Me.lblAssignDesc.TabIndex = 8
        Me.lblAssignDesc.Text = "Assignment Description"
        Me.lblAssignDesc.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtAssignDesc
        '
        Me.txtAssignDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAssignDesc.Location = New System.Drawing.Point(53, 118)
        Me.txtAssignDesc.Name = "txtAssignDesc"
        Me.txtAssignDesc.Size = New System.Drawing.Size(581, 194)
        Me.txtAssignDesc.TabIndex = 9
        Me.txtAssignDesc.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel_Tab1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 14)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Size = New System.Drawing.Size(695, 614)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Sample Objective"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab1
        '
        Me.TableLayoutPanel_Tab1.ColumnCount = 3
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.grpTestingFor, 1, 0)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblObjective, 1, 1)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.txtObjective, 1, 2)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblToBeTested, 1, 3)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.txtToBeTested, 1, 4)
        Me.TableLayoutPanel_Tab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab1.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanel_Tab1.Name = "TableLayoutPanel_Tab1"
        Me.TableLayoutPanel_Tab1.RowCount = 6
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab1.Size = New System.Drawing.Size(687, 604)
        Me.TableLayoutPanel_Tab1.TabIndex = 0
        '
        'grpTestingFor
        '
        Me.grpTestingFor.Controls.Add(Me.rbtnTestingAtt)
        Me.grpTestingFor.Controls.Add(Me.rbtnTestingVar)
        Me.grpTestingFor.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTestingFor.Location = New System.Drawing.Point(53, 3)
        Me.grpTestingFor.Name = "grpTestingFor"
        Me.grpTestingFor.Size = New System.Drawing.Size(581, 76)
        Me.grpTestingFor.TabIndex = 4
        Me.grpTestingFor.TabStop = False
        Me.grpTestingFor.Text = "Testing:"
        '
        'rbtnTestingAtt
        '
        Me.rbtnTestingAtt.AutoSize = True
        Me.rbtnTestingAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnTestingAtt.Location = New System.Drawing.Point(25, 46)
        Me.rbtnTestingAtt.Name = "rbtnTestingAtt"
        Me.rbtnTestingAtt.Size = New System.Drawing.Size(340, 22)
        Me.rbtnTestingAtt.TabIndex = 4
        Me.rbtnTestingAtt.TabStop = True
        Me.rbtnTestingAtt.Text = "Compliance (attributes: acceptance, error rates)"
        Me.rbtnTestingAtt.UseVisualStyleBackColor = True
        '
        'rbtnTestingVar
        '
        Me.rbtnTestingVar.AutoSize = True
        Me.rbtnTestingVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnTestingVar.Location = New System.Drawing.Point(25, 25)
        Me.rbtnTestingVar.Name = "rbtnTestingVar"
        Me.rbtnTestingVar.Size = New System.Drawing.Size(157, 22)
        Me.rbtnTestingVar.TabIndex = 3
        Me.rbtnTestingVar.TabStop = True
        Me.rbtnTestingVar.Text = "Amounts (variables)"
        Me.rbtnTestingVar.UseVisualStyleBackColor = True
        '
        'lblObjective
        '
        Me.lblObjective.AutoSize = True
        Me.lblObjective.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblObjective.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblObjective.Location = New System.Drawing.Point(53, 94)
        Me.lblObjective.Margin = New System.Windows.Forms.Padding(3)
        Me.lblObjective.Name = "lblObjective"
        Me.lblObjective.Size = New System.Drawing.Size(581, 18)
        Me.lblObjective.TabIndex = 5
        Me.lblObjective.Text = "Briefly state the overall objective for performing the sample "
        Me.lblObjective.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtObjective
        '
        Me.txtObjective.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObjective.Location = New System.Drawing.Point(53, 118)
        Me.txtObjective.Name = "txtObjective"
        Me.txtObjective.Size = New System.Drawing.Size(581, 203)
        Me.txtObjective.TabIndex = 6
        Me.txtObjective.Text = ""
        '
        'lblToBeTested
        '
        Me.lblToBeTested.AutoSize = True
        Me.lblToBeTested.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblToBeTested.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblToBeTested.Location = New System.Drawing.Point(53, 330)
        Me.lblToBeTested.Margin = New System.Windows.Forms.Padding(3)
        Me.lblToBeTested.Name = "lblToBeTested"
        Me.lblToBeTested.Size = New System.Drawing.Size(581, 36)
        Me.lblToBeTested.TabIndex = 7
        Me.lblToBeTested.Text = "Identify the critical (significant) system features or attributes to be tested.  " &
    "State the error conditions for each of them."
        Me.lblToBeTested.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtToBeTested
        '
        Me.txtToBeTested.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtToBeTested.Location = New System.Drawing.Point(53, 372)
        Me.txtToBeTested.Name = "txtToBeTested"
        Me.txtToBeTested.Size = New System.Drawing.Size(581, 203)
        Me.txtToBeTested.TabIndex = 8
        Me.txtToBeTested.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel_Tab2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 14)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(695, 614)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Univ Desc"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab2
        '
        Me.TableLayoutPanel_Tab2.ColumnCount = 3
        Me.TableLayoutPanel_Tab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.lblDefineSampleUnit, 1, 0)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.lblDefineSampleScope, 1, 2)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.pnlUniverseItems, 1, 4)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.pnlUniverseAmt, 1, 5)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.txtDefineSampleUnit, 1, 1)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.txtDefineSampleScope, 1, 3)
        Me.TableLayoutPanel_Tab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab2.Name = "TableLayoutPanel_Tab2"
        Me.TableLayoutPanel_Tab2.RowCount = 8
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab2.Size = New System.Drawing.Size(695, 614)
        Me.TableLayoutPanel_Tab2.TabIndex = 2
        '
        'lblDefineSampleUnit
        '
        Me.lblDefineSampleUnit.AutoSize = True
        Me.lblDefineSampleUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDefineSampleUnit.Location = New System.Drawing.Point(53, 3)
        Me.lblDefineSampleUnit.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDefineSampleUnit.Name = "lblDefineSampleUnit"
        Me.lblDefineSampleUnit.Size = New System.Drawing.Size(164, 18)
        Me.lblDefineSampleUnit.TabIndex = 0
        Me.lblDefineSampleUnit.Text = "Define the sampling unit"
        Me.lblDefineSampleUnit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblDefineSampleScope
        '
        Me.lblDefineSampleScope.AutoSize = True
        Me.lblDefineSampleScope.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDefineSampleScope.Location = New System.Drawing.Point(53, 178)
        Me.lblDefineSampleScope.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDefineSampleScope.Name = "lblDefineSampleScope"
        Me.lblDefineSampleScope.Size = New System.Drawing.Size(212, 18)
        Me.lblDefineSampleScope.TabIndex = 1
        Me.lblDefineSampleScope.Text = "Define the scope of the sample"
        Me.lblDefineSampleScope.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlUniverseItems
        '
        Me.pnlUniverseItems.Controls.Add(Me.txtUniverseItems)
        Me.pnlUniverseItems.Controls.Add(Me.lblUniverseItems)
        Me.pnlUniverseItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUniverseItems.Location = New System.Drawing.Point(53, 353)
        Me.pnlUniverseItems.Name = "pnlUniverseItems"
        Me.pnlUniverseItems.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.pnlUniverseItems.Size = New System.Drawing.Size(589, 39)
        Me.pnlUniverseItems.TabIndex = 4
        '
        'txtUniverseItems
        '
        Me.txtUniverseItems.Location = New System.Drawing.Point(235, 10)
        Me.txtUniverseItems.Name = "txtUniverseItems"
        Me.txtUniverseItems.Size = New System.Drawing.Size(150, 26)
        Me.txtUniverseItems.TabIndex = 8
        Me.txtUniverseItems.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUniverseItems
        '
        Me.lblUniverseItems.AutoSize = True
        Me.lblUniverseItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblUniverseItems.Location = New System.Drawing.Point(0, 14)
        Me.lblUniverseItems.Margin = New System.Windows.Forms.Padding(3)
        Me.lblUniverseItems.Name = "lblUniverseItems"
        Me.lblUniverseItems.Size = New System.Drawing.Size(106, 18)
        Me.lblUniverseItems.TabIndex = 2
        Me.lblUniverseItems.Text = "Universe Items"
        Me.lblUniverseItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUniverseAmt
        '
        Me.pnlUniverseAmt.Controls.Add(Me.txtUniverseAmt)
        Me.pnlUniverseAmt.Controls.Add(Me.lblUniverseAmt)
        Me.pnlUniverseAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUniverseAmt.Location = New System.Drawing.Point(53, 398)
        Me.pnlUniverseAmt.Name = "pnlUniverseAmt"
        Me.pnlUniverseAmt.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.pnlUniverseAmt.Size = New System.Drawing.Size(589, 32)
        Me.pnlUniverseAmt.TabIndex = 5
        '
        'txtUniverseAmt
        '
        Me.txtUniverseAmt.Location = New System.Drawing.Point(235, 3)
        Me.txtUniverseAmt.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.txtUniverseAmt.Name = "txtUniverseAmt"
        Me.txtUniverseAmt.Size = New System.Drawing.Size(150, 26)
        Me.txtUniverseAmt.TabIndex = 8
        Me.txtUniverseAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUniverseAmt
        '
        Me.lblUniverseAmt.AutoSize = True
        Me.lblUniverseAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblUniverseAmt.Location = New System.Drawing.Point(0, 7)
        Me.lblUniverseAmt.Margin = New System.Windows.Forms.Padding(3)
        Me.lblUniverseAmt.Name = "lblUniverseAmt"
        Me.lblUniverseAmt.Size = New System.Drawing.Size(229, 18)
        Me.lblUniverseAmt.TabIndex = 2
        Me.lblUniverseAmt.Text = "Universe Amount (absolute value)"
        Me.lblUniverseAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDefineSampleUnit
        '
        Me.txtDefineSampleUnit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDefineSampleUnit.Location = New System.Drawing.Point(53, 28)
        Me.txtDefineSampleUnit.Name = "txtDefineSampleUnit"
        Me.txtDefineSampleUnit.Size = New System.Drawing.Size(589, 144)
        Me.txtDefineSampleUnit.TabIndex = 6
        Me.txtDefineSampleUnit.Text = ""
        '
        'txtDefineSampleScope
        '
        Me.txtDefineSampleScope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDefineSampleScope.Location = New System.Drawing.Point(53, 203)
        Me.txtDefineSampleScope.Name = "txtDefineSampleScope"
        Me.txtDefineSampleScope.Size = New System.Drawing.Size(589, 144)
        Me.txtDefineSampleScope.TabIndex = 7
        Me.txtDefineSampleScope.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel_Tab3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 14)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(695, 614)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Frame"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab3
        '
        Me.TableLayoutPanel_Tab3.AutoScroll = True
        Me.TableLayoutPanel_Tab3.ColumnCount = 3
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.grpReconciliation, 1, 1)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.TableLayoutPanel_Tab3c, 1, 2)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.TableLayoutPanel_Tab3d, 1, 3)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.TableLayoutPanel_Tab3b, 1, 0)
        Me.TableLayoutPanel_Tab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab3.Name = "TableLayoutPanel_Tab3"
        Me.TableLayoutPanel_Tab3.RowCount = 5
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_Tab3.Size = New System.Drawing.Size(695, 614)
        Me.TableLayoutPanel_Tab3.TabIndex = 2
        '
        'grpReconciliation
        '
        Me.grpReconciliation.Controls.Add(Me.rbtnFrameIncludesExcludes)
        Me.grpReconciliation.Controls.Add(Me.rbtnFrameExcludes)
        Me.grpReconciliation.Controls.Add(Me.rbtnFrameIncludes)
        Me.grpReconciliation.Controls.Add(Me.rbtnFrameMatches)
        Me.grpReconciliation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpReconciliation.Location = New System.Drawing.Point(28, 115)
        Me.grpReconciliation.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.grpReconciliation.Name = "grpReconciliation"
        Me.grpReconciliation.Size = New System.Drawing.Size(639, 107)
        Me.grpReconciliation.TabIndex = 8
        Me.grpReconciliation.TabStop = False
        Me.grpReconciliation.Text = "Reconciliation: Universe and Sampling Frame"
        '
        'rbtnFrameIncludesExcludes
        '
        Me.rbtnFrameIncludesExcludes.AutoSize = True
        Me.rbtnFrameIncludesExcludes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnFrameIncludesExcludes.Location = New System.Drawing.Point(18, 80)
        Me.rbtnFrameIncludesExcludes.Name = "rbtnFrameIncludesExcludes"
        Me.rbtnFrameIncludesExcludes.Size = New System.Drawing.Size(553, 22)
        Me.rbtnFrameIncludesExcludes.TabIndex = 3
        Me.rbtnFrameIncludesExcludes.TabStop = True
        Me.rbtnFrameIncludesExcludes.Text = "The frame includes some non-universe items and excludes some universe items"
        Me.rbtnFrameIncludesExcludes.UseVisualStyleBackColor = True
        '
        'rbtnFrameExcludes
        '
        Me.rbtnFrameExcludes.AutoSize = True
        Me.rbtnFrameExcludes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnFrameExcludes.Location = New System.Drawing.Point(18, 60)
        Me.rbtnFrameExcludes.Name = "rbtnFrameExcludes"
        Me.rbtnFrameExcludes.Size = New System.Drawing.Size(296, 22)
        Me.rbtnFrameExcludes.TabIndex = 2
        Me.rbtnFrameExcludes.TabStop = True
        Me.rbtnFrameExcludes.Text = "The frame excludes some universe items"
        Me.rbtnFrameExcludes.UseVisualStyleBackColor = True
        '
        'rbtnFrameIncludes
        '
        Me.rbtnFrameIncludes.AutoSize = True
        Me.rbtnFrameIncludes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnFrameIncludes.Location = New System.Drawing.Point(18, 40)
        Me.rbtnFrameIncludes.Name = "rbtnFrameIncludes"
        Me.rbtnFrameIncludes.Size = New System.Drawing.Size(322, 22)
        Me.rbtnFrameIncludes.TabIndex = 1
        Me.rbtnFrameIncludes.TabStop = True
        Me.rbtnFrameIncludes.Text = "The frame includes some non-universe items"
        Me.rbtnFrameIncludes.UseVisualStyleBackColor = True
        '
        'rbtnFrameMatches
        '
        Me.rbtnFrameMatches.AutoSize = True
        Me.rbtnFrameMatches.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnFrameMatches.Location = New System.Drawing.Point(18, 20)
        Me.rbtnFrameMatches.Name = "rbtnFrameMatches"
        Me.rbtnFrameMatches.Size = New System.Drawing.Size(237, 22)
        Me.rbtnFrameMatches.TabIndex = 0
        Me.rbtnFrameMatches.TabStop = True
        Me.rbtnFrameMatches.Text = "The frame matches the universe"
        Me.rbtnFrameMatches.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab3c
        '
        Me.TableLayoutPanel_Tab3c.ColumnCount = 1
        Me.TableLayoutPanel_Tab3c.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3c.Controls.Add(Me.lblSamplingFrame_Extraneous, 0, 0)
        Me.TableLayoutPanel_Tab3c.Controls.Add(Me.txtSamplingFrame_Extraneous, 0, 1)
        Me.TableLayoutPanel_Tab3c.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3c.Location = New System.Drawing.Point(28, 228)
        Me.TableLayoutPanel_Tab3c.Name = "TableLayoutPanel_Tab3c"
        Me.TableLayoutPanel_Tab3c.RowCount = 2
        Me.TableLayoutPanel_Tab3c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab3c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab3c.Size = New System.Drawing.Size(639, 149)
        Me.TableLayoutPanel_Tab3c.TabIndex = 9
        '
        'lblSamplingFrame_Extraneous
        '
        Me.lblSamplingFrame_Extraneous.AutoSize = True
        Me.lblSamplingFrame_Extraneous.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSamplingFrame_Extraneous.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSamplingFrame_Extraneous.Location = New System.Drawing.Point(3, 4)
        Me.lblSamplingFrame_Extraneous.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSamplingFrame_Extraneous.Name = "lblSamplingFrame_Extraneous"
        Me.lblSamplingFrame_Extraneous.Size = New System.Drawing.Size(633, 18)
        Me.lblSamplingFrame_Extraneous.TabIndex = 0
        Me.lblSamplingFrame_Extraneous.Text = "Describe non-universe items in the sampling frame and how they will be handled."
        '
        'txtSamplingFrame_Extraneous
        '
        Me.txtSamplingFrame_Extraneous.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSamplingFrame_Extraneous.Location = New System.Drawing.Point(3, 28)
        Me.txtSamplingFrame_Extraneous.Name = "txtSamplingFrame_Extraneous"
        Me.txtSamplingFrame_Extraneous.Size = New System.Drawing.Size(633, 118)
        Me.txtSamplingFrame_Extraneous.TabIndex = 2
        Me.txtSamplingFrame_Extraneous.Text = ""
        '
        'TableLayoutPanel_Tab3d
        '
        Me.TableLayoutPanel_Tab3d.ColumnCount = 1
        Me.TableLayoutPanel_Tab3d.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3d.Controls.Add(Me.txtSamplingFrame_Absence, 0, 1)
        Me.TableLayoutPanel_Tab3d.Controls.Add(Me.lblSamplingFrame_Absence, 0, 0)
        Me.TableLayoutPanel_Tab3d.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3d.Location = New System.Drawing.Point(28, 383)
        Me.TableLayoutPanel_Tab3d.Name = "TableLayoutPanel_Tab3d"
        Me.TableLayoutPanel_Tab3d.RowCount = 2
        Me.TableLayoutPanel_Tab3d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab3d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_Tab3d.Size = New System.Drawing.Size(639, 149)
        Me.TableLayoutPanel_Tab3d.TabIndex = 10
        '
        'txtSamplingFrame_Absence
        '
        Me.txtSamplingFrame_Absence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSamplingFrame_Absence.Location = New System.Drawing.Point(3, 28)
        Me.txtSamplingFrame_Absence.Name = "txtSamplingFrame_Absence"
        Me.txtSamplingFrame_Absence.Size = New System.Drawing.Size(633, 118)
        Me.txtSamplingFrame_Absence.TabIndex = 3
        Me.txtSamplingFrame_Absence.Text = ""
        '
        'lblSamplingFrame_Absence
        '
        Me.lblSamplingFrame_Absence.AutoSize = True
        Me.lblSamplingFrame_Absence.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSamplingFrame_Absence.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSamplingFrame_Absence.Location = New System.Drawing.Point(3, 4)
        Me.lblSamplingFrame_Absence.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSamplingFrame_Absence.Name = "lblSamplingFrame_Absence"
        Me.lblSamplingFrame_Absence.Size = New System.Drawing.Size(633, 18)
        Me.lblSamplingFrame_Absence.TabIndex = 1
        Me.lblSamplingFrame_Absence.Text = "Describe universe items not in the sampling frame and how the absence will be han" &
    "dled"
        '
        'TableLayoutPanel_Tab3b
        '
        Me.TableLayoutPanel_Tab3b.ColumnCount = 1
        Me.TableLayoutPanel_Tab3b.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3b.Controls.Add(Me.txtFrameDesc, 0, 1)
        Me.TableLayoutPanel_Tab3b.Controls.Add(Me.lblFrameDesc, 0, 0)
        Me.TableLayoutPanel_Tab3b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3b.Location = New System.Drawing.Point(28, 3)
        Me.TableLayoutPanel_Tab3b.Name = "TableLayoutPanel_Tab3b"
        Me.TableLayoutPanel_Tab3b.RowCount = 2
        Me.TableLayoutPanel_Tab3b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab3b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3b.Size = New System.Drawing.Size(639, 104)
        Me.TableLayoutPanel_Tab3b.TabIndex = 11
        '
        'txtFrameDesc
        '
        Me.txtFrameDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFrameDesc.Location = New System.Drawing.Point(3, 28)
        Me.txtFrameDesc.Name = "txtFrameDesc"
        Me.txtFrameDesc.Size = New System.Drawing.Size(633, 73)
        Me.txtFrameDesc.TabIndex = 7
        Me.txtFrameDesc.Text = ""
        '
        'lblFrameDesc
        '
        Me.lblFrameDesc.AutoSize = True
        Me.lblFrameDesc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFrameDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblFrameDesc.Location = New System.Drawing.Point(3, 4)
        Me.lblFrameDesc.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFrameDesc.Name = "lblFrameDesc"
        Me.lblFrameDesc.Size = New System.Drawing.Size(633, 18)
        Me.lblFrameDesc.TabIndex = 6
        Me.lblFrameDesc.Text = "Describe the sampling frame"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel_Tab4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 14)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(695, 614)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Samp Approach"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab4
        '
        Me.TableLayoutPanel_Tab4.ColumnCount = 3
        Me.TableLayoutPanel_Tab4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab4.Controls.Add(Me.grpSamplingFor, 1, 0)
        Me.TableLayoutPanel_Tab4.Controls.Add(Me.grpSamplingApproach, 1, 1)
        Me.TableLayoutPanel_Tab4.Controls.Add(Me.grpAttSamplingTypeAtt, 1, 3)
        Me.TableLayoutPanel_Tab4.Controls.Add(Me.grpStratification, 1, 2)
        Me.TableLayoutPanel_Tab4.Controls.Add(Me.TableLayoutPanel_Tab4b, 1, 4)
        Me.TableLayoutPanel_Tab4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab4.Name = "TableLayoutPanel_Tab4"
        Me.TableLayoutPanel_Tab4.RowCount = 6
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 216.0!))
        Me.TableLayoutPanel_Tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_Tab4.Size = New System.Drawing.Size(695, 614)
        Me.TableLayoutPanel_Tab4.TabIndex = 2
        '
        'grpSamplingFor
        '
        Me.grpSamplingFor.Controls.Add(Me.rbtnSampling_Att)
        Me.grpSamplingFor.Controls.Add(Me.rbtnSampling_Var)
        Me.grpSamplingFor.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpSamplingFor.Location = New System.Drawing.Point(53, 3)
        Me.grpSamplingFor.Name = "grpSamplingFor"
        Me.grpSamplingFor.Size = New System.Drawing.Size(589, 67)
        Me.grpSamplingFor.TabIndex = 0
        Me.grpSamplingFor.TabStop = False
        Me.grpSamplingFor.Text = "Sampling Objective"
        '
        'rbtnSampling_Att
        '
        Me.rbtnSampling_Att.AutoSize = True
        Me.rbtnSampling_Att.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSampling_Att.Location = New System.Drawing.Point(18, 40)
        Me.rbtnSampling_Att.Name = "rbtnSampling_Att"
        Me.rbtnSampling_Att.Size = New System.Drawing.Size(306, 22)
        Me.rbtnSampling_Att.TabIndex = 1
        Me.rbtnSampling_Att.TabStop = True
        Me.rbtnSampling_Att.Text = "Sampling for attributes (error occurrences)"
        Me.rbtnSampling_Att.UseVisualStyleBackColor = True
        '
        'rbtnSampling_Var
        '
        Me.rbtnSampling_Var.AutoSize = True
        Me.rbtnSampling_Var.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSampling_Var.Location = New System.Drawing.Point(18, 20)
        Me.rbtnSampling_Var.Name = "rbtnSampling_Var"
        Me.rbtnSampling_Var.Size = New System.Drawing.Size(243, 22)
        Me.rbtnSampling_Var.TabIndex = 0
        Me.rbtnSampling_Var.TabStop = True
        Me.rbtnSampling_Var.Text = "Sampling for variables (amounts)"
        Me.rbtnSampling_Var.UseVisualStyleBackColor = True
        '
        'grpSamplingApproach
        '
        Me.grpSamplingApproach.Controls.Add(Me.rbtnDlrUnit)
        Me.grpSamplingApproach.Controls.Add(Me.rbtnPhysUnit)
        Me.grpSamplingApproach.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpSamplingApproach.Location = New System.Drawing.Point(53, 76)
        Me.grpSamplingApproach.Name = "grpSamplingApproach"
        Me.grpSamplingApproach.Size = New System.Drawing.Size(589, 46)
        Me.grpSamplingApproach.TabIndex = 1
        Me.grpSamplingApproach.TabStop = False
        Me.grpSamplingApproach.Text = "Sampling Approach"
        '
        'rbtnDlrUnit
        '
        Me.rbtnDlrUnit.AutoSize = True
        Me.rbtnDlrUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnDlrUnit.Location = New System.Drawing.Point(240, 20)
        Me.rbtnDlrUnit.Name = "rbtnDlrUnit"
        Me.rbtnDlrUnit.Size = New System.Drawing.Size(160, 22)
        Me.rbtnDlrUnit.TabIndex = 2
        Me.rbtnDlrUnit.TabStop = True
        Me.rbtnDlrUnit.Text = "Dollar Unit Sampling"
        Me.rbtnDlrUnit.UseVisualStyleBackColor = True
        '
        'rbtnPhysUnit
        '
        Me.rbtnPhysUnit.AutoSize = True
        Me.rbtnPhysUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnPhysUnit.Location = New System.Drawing.Point(18, 20)
        Me.rbtnPhysUnit.Name = "rbtnPhysUnit"
        Me.rbtnPhysUnit.Size = New System.Drawing.Size(176, 22)
        Me.rbtnPhysUnit.TabIndex = 1
        Me.rbtnPhysUnit.TabStop = True
        Me.rbtnPhysUnit.Text = "Physical Unit Sampling"
        Me.rbtnPhysUnit.UseVisualStyleBackColor = True
        '
        'grpAttSamplingTypeAtt
        '
        Me.grpAttSamplingTypeAtt.Controls.Add(Me.rbtnAttOther)
        Me.grpAttSamplingTypeAtt.Controls.Add(Me.rbtnAttEst)
        Me.grpAttSamplingTypeAtt.Controls.Add(Me.rbtnAttTwoStep)
        Me.grpAttSamplingTypeAtt.Controls.Add(Me.rbtnAttOneStep)
        Me.grpAttSamplingTypeAtt.Controls.Add(Me.rbtnAttDisc)
        Me.grpAttSamplingTypeAtt.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpAttSamplingTypeAtt.Location = New System.Drawing.Point(53, 184)
        Me.grpAttSamplingTypeAtt.Name = "grpAttSamplingTypeAtt"
        Me.grpAttSamplingTypeAtt.Size = New System.Drawing.Size(589, 66)
        Me.grpAttSamplingTypeAtt.TabIndex = 2
        Me.grpAttSamplingTypeAtt.TabStop = False
        Me.grpAttSamplingTypeAtt.Text = "Attribute Sampling Type"
        '
        'rbtnAttOther
        '
        Me.rbtnAttOther.AutoSize = True
        Me.rbtnAttOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnAttOther.Location = New System.Drawing.Point(420, 20)
        Me.rbtnAttOther.Name = "rbtnAttOther"
        Me.rbtnAttOther.Size = New System.Drawing.Size(63, 22)
        Me.rbtnAttOther.TabIndex = 5
        Me.rbtnAttOther.TabStop = True
        Me.rbtnAttOther.Text = "Other"
        Me.rbtnAttOther.UseVisualStyleBackColor = True
        '
        'rbtnAttEst
        '
        Me.rbtnAttEst.AutoSize = True
        Me.rbtnAttEst.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnAttEst.Location = New System.Drawing.Point(220, 40)
        Me.rbtnAttEst.Name = "rbtnAttEst"
        Me.rbtnAttEst.Size = New System.Drawing.Size(161, 22)
        Me.rbtnAttEst.TabIndex = 4
        Me.rbtnAttEst.TabStop = True
        Me.rbtnAttEst.Text = "Error rate estimation"
        Me.rbtnAttEst.UseVisualStyleBackColor = True
        '
        'rbtnAttTwoStep
        '
        Me.rbtnAttTwoStep.AutoSize = True
        Me.rbtnAttTwoStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnAttTwoStep.Location = New System.Drawing.Point(220, 20)
        Me.rbtnAttTwoStep.Name = "rbtnAttTwoStep"
        Me.rbtnAttTwoStep.Size = New System.Drawing.Size(170, 22)
        Me.rbtnAttTwoStep.TabIndex = 3
        Me.rbtnAttTwoStep.TabStop = True
        Me.rbtnAttTwoStep.Text = "Two-Step acceptance"
        Me.rbtnAttTwoStep.UseVisualStyleBackColor = True
        '
        'rbtnAttOneStep
        '
        Me.rbtnAttOneStep.AutoSize = True
        Me.rbtnAttOneStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnAttOneStep.Location = New System.Drawing.Point(18, 40)
        Me.rbtnAttOneStep.Name = "rbtnAttOneStep"
        Me.rbtnAttOneStep.Size = New System.Drawing.Size(169, 22)
        Me.rbtnAttOneStep.TabIndex = 2
        Me.rbtnAttOneStep.TabStop = True
        Me.rbtnAttOneStep.Text = "One-Step acceptance"
        Me.rbtnAttOneStep.UseVisualStyleBackColor = True
        '
        'rbtnAttDisc
        '
        Me.rbtnAttDisc.AutoSize = True
        Me.rbtnAttDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnAttDisc.Location = New System.Drawing.Point(18, 20)
        Me.rbtnAttDisc.Name = "rbtnAttDisc"
        Me.rbtnAttDisc.Size = New System.Drawing.Size(172, 22)
        Me.rbtnAttDisc.TabIndex = 1
        Me.rbtnAttDisc.TabStop = True
        Me.rbtnAttDisc.Text = "Discovery acceptance"
        Me.rbtnAttDisc.UseVisualStyleBackColor = True
        '
        'grpStratification
        '
        Me.grpStratification.Controls.Add(Me.rbtnSimple)
        Me.grpStratification.Controls.Add(Me.rbtnStratified)
        Me.grpStratification.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpStratification.Location = New System.Drawing.Point(53, 130)
        Me.grpStratification.Name = "grpStratification"
        Me.grpStratification.Size = New System.Drawing.Size(589, 46)
        Me.grpStratification.TabIndex = 3
        Me.grpStratification.TabStop = False
        Me.grpStratification.Text = "Stratification"
        '
        'rbtnSimple
        '
        Me.rbtnSimple.AutoSize = True
        Me.rbtnSimple.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSimple.Location = New System.Drawing.Point(240, 20)
        Me.rbtnSimple.Name = "rbtnSimple"
        Me.rbtnSimple.Size = New System.Drawing.Size(156, 22)
        Me.rbtnSimple.TabIndex = 6
        Me.rbtnSimple.TabStop = True
        Me.rbtnSimple.Text = "Simple (unstratified)"
        Me.rbtnSimple.UseVisualStyleBackColor = True
        '
        'rbtnStratified
        '
        Me.rbtnStratified.AutoSize = True
        Me.rbtnStratified.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnStratified.Location = New System.Drawing.Point(19, 20)
        Me.rbtnStratified.Name = "rbtnStratified"
        Me.rbtnStratified.Size = New System.Drawing.Size(83, 22)
        Me.rbtnStratified.TabIndex = 5
        Me.rbtnStratified.TabStop = True
        Me.rbtnStratified.Text = "Stratified"
        Me.rbtnStratified.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab4b
        '
        Me.TableLayoutPanel_Tab4b.ColumnCount = 1
        Me.TableLayoutPanel_Tab4b.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab4b.Controls.Add(Me.lblExplainOther_Approach, 0, 0)
        Me.TableLayoutPanel_Tab4b.Controls.Add(Me.txtExplainOtherAttType, 0, 1)
        Me.TableLayoutPanel_Tab4b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab4b.Location = New System.Drawing.Point(53, 256)
        Me.TableLayoutPanel_Tab4b.Name = "TableLayoutPanel_Tab4b"
        Me.TableLayoutPanel_Tab4b.RowCount = 2
        Me.TableLayoutPanel_Tab4b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab4b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab4b.Size = New System.Drawing.Size(589, 210)
        Me.TableLayoutPanel_Tab4b.TabIndex = 4
        '
        'lblExplainOther_Approach
        '
        Me.lblExplainOther_Approach.AutoSize = True
        Me.lblExplainOther_Approach.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblExplainOther_Approach.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblExplainOther_Approach.Location = New System.Drawing.Point(3, 4)
        Me.lblExplainOther_Approach.Margin = New System.Windows.Forms.Padding(3)
        Me.lblExplainOther_Approach.Name = "lblExplainOther_Approach"
        Me.lblExplainOther_Approach.Size = New System.Drawing.Size(583, 18)
        Me.lblExplainOther_Approach.TabIndex = 0
        Me.lblExplainOther_Approach.Text = "Explain ""Other"""
        '
        'txtExplainOtherAttType
        '
        Me.txtExplainOtherAttType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExplainOtherAttType.Location = New System.Drawing.Point(3, 28)
        Me.txtExplainOtherAttType.Name = "txtExplainOtherAttType"
        Me.txtExplainOtherAttType.Size = New System.Drawing.Size(583, 179)
        Me.txtExplainOtherAttType.TabIndex = 1
        Me.txtExplainOtherAttType.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel_Tab5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 14)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(695, 614)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Selection"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab5
        '
        Me.TableLayoutPanel_Tab5.ColumnCount = 3
        Me.TableLayoutPanel_Tab5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpSelectionMethod, 1, 0)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpAutomatedSelectionTool, 1, 1)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpManualSelection, 1, 3)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.TableLayoutPanel_Tab5d, 1, 5)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.TableLayoutPanel_Tab5b, 1, 2)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.TableLayoutPanel_Tab5c, 1, 4)
        Me.TableLayoutPanel_Tab5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_Tab5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab5.Name = "TableLayoutPanel_Tab5"
        Me.TableLayoutPanel_Tab5.RowCount = 7
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel_Tab5.Size = New System.Drawing.Size(695, 589)
        Me.TableLayoutPanel_Tab5.TabIndex = 2
        '
        'grpSelectionMethod
        '
        Me.grpSelectionMethod.Controls.Add(Me.lblRandomStart)
        Me.grpSelectionMethod.Controls.Add(Me.txtRandomStart)
        Me.grpSelectionMethod.Controls.Add(Me.rbtnSelection_manual)
        Me.grpSelectionMethod.Controls.Add(Me.rbtnSelection_automated)
        Me.grpSelectionMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSelectionMethod.Location = New System.Drawing.Point(53, 3)
        Me.grpSelectionMethod.Name = "grpSelectionMethod"
        Me.grpSelectionMethod.Size = New System.Drawing.Size(589, 67)
        Me.grpSelectionMethod.TabIndex = 0
        Me.grpSelectionMethod.TabStop = False
        Me.grpSelectionMethod.Text = "Sample Selection Method"
        '
        'lblRandomStart
        '
        Me.lblRandomStart.AutoSize = True
        Me.lblRandomStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRandomStart.Location = New System.Drawing.Point(293, 12)
        Me.lblRandomStart.Name = "lblRandomStart"
        Me.lblRandomStart.Size = New System.Drawing.Size(98, 18)
        Me.lblRandomStart.TabIndex = 3
        Me.lblRandomStart.Text = "Random start"
        '
        'txtRandomStart
        '
        Me.txtRandomStart.Location = New System.Drawing.Point(295, 34)
        Me.txtRandomStart.Name = "txtRandomStart"
        Me.txtRandomStart.Size = New System.Drawing.Size(137, 26)
        Me.txtRandomStart.TabIndex = 2
        Me.txtRandomStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbtnSelection_manual
        '
        Me.rbtnSelection_manual.AutoSize = True
        Me.rbtnSelection_manual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSelection_manual.Location = New System.Drawing.Point(18, 40)
        Me.rbtnSelection_manual.Name = "rbtnSelection_manual"
        Me.rbtnSelection_manual.Size = New System.Drawing.Size(193, 22)
        Me.rbtnSelection_manual.TabIndex = 1
        Me.rbtnSelection_manual.TabStop = True
        Me.rbtnSelection_manual.Text = "Manual  sample selection"
        Me.rbtnSelection_manual.UseVisualStyleBackColor = True
        '
        'rbtnSelection_automated
        '
        Me.rbtnSelection_automated.AutoSize = True
        Me.rbtnSelection_automated.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSelection_automated.Location = New System.Drawing.Point(18, 20)
        Me.rbtnSelection_automated.Name = "rbtnSelection_automated"
        Me.rbtnSelection_automated.Size = New System.Drawing.Size(212, 22)
        Me.rbtnSelection_automated.TabIndex = 0
        Me.rbtnSelection_automated.TabStop = True
        Me.rbtnSelection_automated.Text = "Automated sample selection"
        Me.rbtnSelection_automated.UseVisualStyleBackColor = True
        '
        'grpAutomatedSelectionTool
        '
        Me.grpAutomatedSelectionTool.Controls.Add(Me.rbtnSamplingTool_Other)
        Me.grpAutomatedSelectionTool.Controls.Add(Me.rbtnSamplingTool_EZQ)
        Me.grpAutomatedSelectionTool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAutomatedSelectionTool.Location = New System.Drawing.Point(53, 76)
        Me.grpAutomatedSelectionTool.Name = "grpAutomatedSelectionTool"
        Me.grpAutomatedSelectionTool.Size = New System.Drawing.Size(589, 67)
        Me.grpAutomatedSelectionTool.TabIndex = 1
        Me.grpAutomatedSelectionTool.TabStop = False
        Me.grpAutomatedSelectionTool.Text = "Automated Sampling Tool Used"
        '
        'rbtnSamplingTool_Other
        '
        Me.rbtnSamplingTool_Other.AutoSize = True
        Me.rbtnSamplingTool_Other.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSamplingTool_Other.Location = New System.Drawing.Point(18, 40)
        Me.rbtnSamplingTool_Other.Name = "rbtnSamplingTool_Other"
        Me.rbtnSamplingTool_Other.Size = New System.Drawing.Size(122, 22)
        Me.rbtnSamplingTool_Other.TabIndex = 2
        Me.rbtnSamplingTool_Other.TabStop = True
        Me.rbtnSamplingTool_Other.Text = "Other (identify)"
        Me.rbtnSamplingTool_Other.UseVisualStyleBackColor = True
        '
        'rbtnSamplingTool_EZQ
        '
        Me.rbtnSamplingTool_EZQ.AutoSize = True
        Me.rbtnSamplingTool_EZQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnSamplingTool_EZQ.Location = New System.Drawing.Point(18, 20)
        Me.rbtnSamplingTool_EZQ.Name = "rbtnSamplingTool_EZQ"
        Me.rbtnSamplingTool_EZQ.Size = New System.Drawing.Size(205, 22)
        Me.rbtnSamplingTool_EZQ.TabIndex = 1
        Me.rbtnSamplingTool_EZQ.TabStop = True
        Me.rbtnSamplingTool_EZQ.Text = "EZ-Quant sample selection"
        Me.rbtnSamplingTool_EZQ.UseVisualStyleBackColor = True
        '
        'grpManualSelection
        '
        Me.grpManualSelection.Controls.Add(Me.rbtnRandomize_Manual)
        Me.grpManualSelection.Controls.Add(Me.rbtnRandomize_OtherAuto)
        Me.grpManualSelection.Controls.Add(Me.rbtnRandomize_EZQ)
        Me.grpManualSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpManualSelection.Location = New System.Drawing.Point(53, 228)
        Me.grpManualSelection.Name = "grpManualSelection"
        Me.grpManualSelection.Size = New System.Drawing.Size(589, 67)
        Me.grpManualSelection.TabIndex = 2
        Me.grpManualSelection.TabStop = False
        Me.grpManualSelection.Text = "Randomization Method Used"
        '
        'rbtnRandomize_Manual
        '
        Me.rbtnRandomize_Manual.AutoSize = True
        Me.rbtnRandomize_Manual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnRandomize_Manual.Location = New System.Drawing.Point(328, 40)
        Me.rbtnRandomize_Manual.Name = "rbtnRandomize_Manual"
        Me.rbtnRandomize_Manual.Size = New System.Drawing.Size(242, 22)
        Me.rbtnRandomize_Manual.TabIndex = 3
        Me.rbtnRandomize_Manual.TabStop = True
        Me.rbtnRandomize_Manual.Text = "Manual randomization (describe)"
        Me.rbtnRandomize_Manual.UseVisualStyleBackColor = True
        '
        'rbtnRandomize_OtherAuto
        '
        Me.rbtnRandomize_OtherAuto.AutoSize = True
        Me.rbtnRandomize_OtherAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnRandomize_OtherAuto.Location = New System.Drawing.Point(18, 40)
        Me.rbtnRandomize_OtherAuto.Name = "rbtnRandomize_OtherAuto"
        Me.rbtnRandomize_OtherAuto.Size = New System.Drawing.Size(294, 22)
        Me.rbtnRandomize_OtherAuto.TabIndex = 2
        Me.rbtnRandomize_OtherAuto.TabStop = True
        Me.rbtnRandomize_OtherAuto.Text = "Other automated randomization (identify)"
        Me.rbtnRandomize_OtherAuto.UseVisualStyleBackColor = True
        '
        'rbtnRandomize_EZQ
        '
        Me.rbtnRandomize_EZQ.AutoSize = True
        Me.rbtnRandomize_EZQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnRandomize_EZQ.Location = New System.Drawing.Point(18, 20)
        Me.rbtnRandomize_EZQ.Name = "rbtnRandomize_EZQ"
        Me.rbtnRandomize_EZQ.Size = New System.Drawing.Size(272, 22)
        Me.rbtnRandomize_EZQ.TabIndex = 1
        Me.rbtnRandomize_EZQ.TabStop = True
        Me.rbtnRandomize_EZQ.Text = "EZ-Quant random number generation"
        Me.rbtnRandomize_EZQ.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab5d
        '
        Me.TableLayoutPanel_Tab5d.ColumnCount = 1
        Me.TableLayoutPanel_Tab5d.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5d.Controls.Add(Me.lblSelection_Describe, 0, 0)
        Me.TableLayoutPanel_Tab5d.Controls.Add(Me.txtSelection_Describe, 0, 1)
        Me.TableLayoutPanel_Tab5d.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab5d.Location = New System.Drawing.Point(53, 401)
        Me.TableLayoutPanel_Tab5d.Name = "TableLayoutPanel_Tab5d"
        Me.TableLayoutPanel_Tab5d.RowCount = 2
        Me.TableLayoutPanel_Tab5d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab5d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5d.Size = New System.Drawing.Size(589, 159)
        Me.TableLayoutPanel_Tab5d.TabIndex = 5
        '
        'lblSelection_Describe
        '
        Me.lblSelection_Describe.AutoSize = True
        Me.lblSelection_Describe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSelection_Describe.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSelection_Describe.Location = New System.Drawing.Point(3, 7)
        Me.lblSelection_Describe.Name = "lblSelection_Describe"
        Me.lblSelection_Describe.Size = New System.Drawing.Size(583, 18)
        Me.lblSelection_Describe.TabIndex = 4
        Me.lblSelection_Describe.Text = "Describe sample selection"
        '
        'txtSelection_Describe
        '
        Me.txtSelection_Describe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelection_Describe.Location = New System.Drawing.Point(3, 28)
        Me.txtSelection_Describe.Name = "txtSelection_Describe"
        Me.txtSelection_Describe.Size = New System.Drawing.Size(583, 128)
        Me.txtSelection_Describe.TabIndex = 6
        Me.txtSelection_Describe.Text = ""
        '
        'TableLayoutPanel_Tab5b
        '
        Me.TableLayoutPanel_Tab5b.ColumnCount = 1
        Me.TableLayoutPanel_Tab5b.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5b.Controls.Add(Me.lblSamplingTool_other, 0, 0)
        Me.TableLayoutPanel_Tab5b.Controls.Add(Me.txtSamplingTool_other, 0, 1)
        Me.TableLayoutPanel_Tab5b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab5b.Location = New System.Drawing.Point(53, 149)
        Me.TableLayoutPanel_Tab5b.Name = "TableLayoutPanel_Tab5b"
        Me.TableLayoutPanel_Tab5b.RowCount = 2
        Me.TableLayoutPanel_Tab5b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab5b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5b.Size = New System.Drawing.Size(589, 73)
        Me.TableLayoutPanel_Tab5b.TabIndex = 6
        '
        'lblSamplingTool_other
        '
        Me.lblSamplingTool_other.AutoSize = True
        Me.lblSamplingTool_other.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSamplingTool_other.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSamplingTool_other.Location = New System.Drawing.Point(3, 7)
        Me.lblSamplingTool_other.Name = "lblSamplingTool_other"
        Me.lblSamplingTool_other.Size = New System.Drawing.Size(583, 18)
        Me.lblSamplingTool_other.TabIndex = 4
        Me.lblSamplingTool_other.Text = "Identify sampling tool used"
        '
        'txtSamplingTool_other
        '
        Me.txtSamplingTool_other.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSamplingTool_other.Location = New System.Drawing.Point(3, 28)
        Me.txtSamplingTool_other.Name = "txtSamplingTool_other"
        Me.txtSamplingTool_other.Size = New System.Drawing.Size(583, 42)
        Me.txtSamplingTool_other.TabIndex = 5
        Me.txtSamplingTool_other.Text = ""
        '
        'TableLayoutPanel_Tab5c
        '
        Me.TableLayoutPanel_Tab5c.ColumnCount = 1
        Me.TableLayoutPanel_Tab5c.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5c.Controls.Add(Me.lblRandomize_Describe, 0, 0)
        Me.TableLayoutPanel_Tab5c.Controls.Add(Me.txtRandomize_Describe, 0, 1)
        Me.TableLayoutPanel_Tab5c.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab5c.Location = New System.Drawing.Point(53, 301)
        Me.TableLayoutPanel_Tab5c.Name = "TableLayoutPanel_Tab5c"
        Me.TableLayoutPanel_Tab5c.RowCount = 2
        Me.TableLayoutPanel_Tab5c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab5c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5c.Size = New System.Drawing.Size(589, 94)
        Me.TableLayoutPanel_Tab5c.TabIndex = 7
        '
        'lblRandomize_Describe
        '
        Me.lblRandomize_Describe.AutoSize = True
        Me.lblRandomize_Describe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblRandomize_Describe.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRandomize_Describe.Location = New System.Drawing.Point(3, 7)
        Me.lblRandomize_Describe.Name = "lblRandomize_Describe"
        Me.lblRandomize_Describe.Size = New System.Drawing.Size(583, 18)
        Me.lblRandomize_Describe.TabIndex = 3
        Me.lblRandomize_Describe.Text = "Describe manual randomization"
        '
        'txtRandomize_Describe
        '
        Me.txtRandomize_Describe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRandomize_Describe.Location = New System.Drawing.Point(3, 28)
        Me.txtRandomize_Describe.Name = "txtRandomize_Describe"
        Me.txtRandomize_Describe.Size = New System.Drawing.Size(583, 63)
        Me.txtRandomize_Describe.TabIndex = 5
        Me.txtRandomize_Describe.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel_Tab6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 14)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(695, 614)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Evaluation"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab6
        '
        Me.TableLayoutPanel_Tab6.ColumnCount = 3
        Me.TableLayoutPanel_Tab6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.grpEvaluationMethod, 1, 0)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.TableLayoutPanel_Tab6b, 1, 1)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.grpAutomatedEvaluationTool_Var, 1, 2)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.TableLayoutPanel_Tab6c, 1, 4)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.grpAutomatedEvaluationTool_Att, 1, 3)
        Me.TableLayoutPanel_Tab6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_Tab6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab6.Name = "TableLayoutPanel_Tab6"
        Me.TableLayoutPanel_Tab6.RowCount = 6
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 205.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_Tab6.Size = New System.Drawing.Size(695, 554)
        Me.TableLayoutPanel_Tab6.TabIndex = 2
        '
        'grpEvaluationMethod
        '
        Me.grpEvaluationMethod.Controls.Add(Me.rbtnEvaluation_manual)
        Me.grpEvaluationMethod.Controls.Add(Me.rbtnEvaluation_automated)
        Me.grpEvaluationMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEvaluationMethod.Location = New System.Drawing.Point(38, 3)
        Me.grpEvaluationMethod.Name = "grpEvaluationMethod"
        Me.grpEvaluationMethod.Size = New System.Drawing.Size(619, 68)
        Me.grpEvaluationMethod.TabIndex = 0
        Me.grpEvaluationMethod.TabStop = False
        Me.grpEvaluationMethod.Text = "Sample Evaluation Method"
        '
        'rbtnEvaluation_manual
        '
        Me.rbtnEvaluation_manual.AutoSize = True
        Me.rbtnEvaluation_manual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEvaluation_manual.Location = New System.Drawing.Point(18, 40)
        Me.rbtnEvaluation_manual.Name = "rbtnEvaluation_manual"
        Me.rbtnEvaluation_manual.Size = New System.Drawing.Size(196, 22)
        Me.rbtnEvaluation_manual.TabIndex = 2
        Me.rbtnEvaluation_manual.TabStop = True
        Me.rbtnEvaluation_manual.Text = "Manual sample evaluation"
        Me.rbtnEvaluation_manual.UseVisualStyleBackColor = True
        '
        'rbtnEvaluation_automated
        '
        Me.rbtnEvaluation_automated.AutoSize = True
        Me.rbtnEvaluation_automated.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEvaluation_automated.Location = New System.Drawing.Point(18, 20)
        Me.rbtnEvaluation_automated.Name = "rbtnEvaluation_automated"
        Me.rbtnEvaluation_automated.Size = New System.Drawing.Size(219, 22)
        Me.rbtnEvaluation_automated.TabIndex = 1
        Me.rbtnEvaluation_automated.TabStop = True
        Me.rbtnEvaluation_automated.Text = "Automated sample evaluation"
        Me.rbtnEvaluation_automated.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab6b
        '
        Me.TableLayoutPanel_Tab6b.ColumnCount = 1
        Me.TableLayoutPanel_Tab6b.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6b.Controls.Add(Me.lblEvaluation_Describe, 0, 0)
        Me.TableLayoutPanel_Tab6b.Controls.Add(Me.txtManual_Describe, 0, 1)
        Me.TableLayoutPanel_Tab6b.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab6b.Location = New System.Drawing.Point(38, 77)
        Me.TableLayoutPanel_Tab6b.Name = "TableLayoutPanel_Tab6b"
        Me.TableLayoutPanel_Tab6b.RowCount = 2
        Me.TableLayoutPanel_Tab6b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab6b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6b.Size = New System.Drawing.Size(619, 199)
        Me.TableLayoutPanel_Tab6b.TabIndex = 7
        '
        'lblEvaluation_Describe
        '
        Me.lblEvaluation_Describe.AutoSize = True
        Me.lblEvaluation_Describe.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblEvaluation_Describe.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblEvaluation_Describe.Location = New System.Drawing.Point(3, 7)
        Me.lblEvaluation_Describe.Name = "lblEvaluation_Describe"
        Me.lblEvaluation_Describe.Size = New System.Drawing.Size(613, 18)
        Me.lblEvaluation_Describe.TabIndex = 4
        Me.lblEvaluation_Describe.Text = "Describe manual evaluation method"
        '
        'txtManual_Describe
        '
        Me.txtManual_Describe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtManual_Describe.Location = New System.Drawing.Point(3, 28)
        Me.txtManual_Describe.Name = "txtManual_Describe"
        Me.txtManual_Describe.Size = New System.Drawing.Size(613, 168)
        Me.txtManual_Describe.TabIndex = 5
        Me.txtManual_Describe.Text = ""
        '
        'grpAutomatedEvaluationTool_Var
        '
        Me.grpAutomatedEvaluationTool_Var.Controls.Add(Me.rbtnOtherVar_eval)
        Me.grpAutomatedEvaluationTool_Var.Controls.Add(Me.rbtnEZQ_DUS_eval)
        Me.grpAutomatedEvaluationTool_Var.Controls.Add(Me.rbtnEZQ_PUS_eval)
        Me.grpAutomatedEvaluationTool_Var.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAutomatedEvaluationTool_Var.Location = New System.Drawing.Point(38, 282)
        Me.grpAutomatedEvaluationTool_Var.Name = "grpAutomatedEvaluationTool_Var"
        Me.grpAutomatedEvaluationTool_Var.Size = New System.Drawing.Size(619, 88)
        Me.grpAutomatedEvaluationTool_Var.TabIndex = 8
        Me.grpAutomatedEvaluationTool_Var.TabStop = False
        Me.grpAutomatedEvaluationTool_Var.Text = "Automated Evaluation Tool"
        '
        'rbtnOtherVar_eval
        '
        Me.rbtnOtherVar_eval.AutoSize = True
        Me.rbtnOtherVar_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnOtherVar_eval.Location = New System.Drawing.Point(18, 60)
        Me.rbtnOtherVar_eval.Name = "rbtnOtherVar_eval"
        Me.rbtnOtherVar_eval.Size = New System.Drawing.Size(122, 22)
        Me.rbtnOtherVar_eval.TabIndex = 4
        Me.rbtnOtherVar_eval.TabStop = True
        Me.rbtnOtherVar_eval.Text = "Other (identify)"
        Me.rbtnOtherVar_eval.UseVisualStyleBackColor = True
        '
        'rbtnEZQ_DUS_eval
        '
        Me.rbtnEZQ_DUS_eval.AutoSize = True
        Me.rbtnEZQ_DUS_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEZQ_DUS_eval.Location = New System.Drawing.Point(18, 40)
        Me.rbtnEZQ_DUS_eval.Name = "rbtnEZQ_DUS_eval"
        Me.rbtnEZQ_DUS_eval.Size = New System.Drawing.Size(227, 22)
        Me.rbtnEZQ_DUS_eval.TabIndex = 1
        Me.rbtnEZQ_DUS_eval.TabStop = True
        Me.rbtnEZQ_DUS_eval.Text = "EZ-Quant dollar unit evaluation"
        Me.rbtnEZQ_DUS_eval.UseVisualStyleBackColor = True
        '
        'rbtnEZQ_PUS_eval
        '
        Me.rbtnEZQ_PUS_eval.AutoSize = True
        Me.rbtnEZQ_PUS_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEZQ_PUS_eval.Location = New System.Drawing.Point(18, 20)
        Me.rbtnEZQ_PUS_eval.Name = "rbtnEZQ_PUS_eval"
        Me.rbtnEZQ_PUS_eval.Size = New System.Drawing.Size(244, 22)
        Me.rbtnEZQ_PUS_eval.TabIndex = 0
        Me.rbtnEZQ_PUS_eval.TabStop = True
        Me.rbtnEZQ_PUS_eval.Text = "EZ-Quant physical unit evaluation"
        Me.rbtnEZQ_PUS_eval.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab6c
        '
        Me.TableLayoutPanel_Tab6c.ColumnCount = 1
        Me.TableLayoutPanel_Tab6c.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6c.Controls.Add(Me.lblEvaluationTool_other, 0, 0)
        Me.TableLayoutPanel_Tab6c.Controls.Add(Me.txtEvaluationTool_other, 0, 1)
        Me.TableLayoutPanel_Tab6c.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab6c.Location = New System.Drawing.Point(38, 470)
        Me.TableLayoutPanel_Tab6c.Name = "TableLayoutPanel_Tab6c"
        Me.TableLayoutPanel_Tab6c.RowCount = 2
        Me.TableLayoutPanel_Tab6c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab6c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6c.Size = New System.Drawing.Size(619, 84)
        Me.TableLayoutPanel_Tab6c.TabIndex = 9
        '
        'lblEvaluationTool_other
        '
        Me.lblEvaluationTool_other.AutoSize = True
        Me.lblEvaluationTool_other.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblEvaluationTool_other.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblEvaluationTool_other.Location = New System.Drawing.Point(3, 7)
        Me.lblEvaluationTool_other.Name = "lblEvaluationTool_other"
        Me.lblEvaluationTool_other.Size = New System.Drawing.Size(613, 18)
        Me.lblEvaluationTool_other.TabIndex = 4
        Me.lblEvaluationTool_other.Text = "Identify evaluation tool"
        '
        'txtEvaluationTool_other
        '
        Me.txtEvaluationTool_other.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEvaluationTool_other.Location = New System.Drawing.Point(3, 28)
        Me.txtEvaluationTool_other.Name = "txtEvaluationTool_other"
        Me.txtEvaluationTool_other.Size = New System.Drawing.Size(613, 53)
        Me.txtEvaluationTool_other.TabIndex = 5
        Me.txtEvaluationTool_other.Text = ""
        '
        'grpAutomatedEvaluationTool_Att
        '
        Me.grpAutomatedEvaluationTool_Att.Controls.Add(Me.rbtnOtherAtt_eval)
        Me.grpAutomatedEvaluationTool_Att.Controls.Add(Me.rbtnEZQ_AttOneStep_eval)
        Me.grpAutomatedEvaluationTool_Att.Controls.Add(Me.rbtnEZQ_AttTwoStep_eval)
        Me.grpAutomatedEvaluationTool_Att.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAutomatedEvaluationTool_Att.Location = New System.Drawing.Point(38, 376)
        Me.grpAutomatedEvaluationTool_Att.Name = "grpAutomatedEvaluationTool_Att"
        Me.grpAutomatedEvaluationTool_Att.Size = New System.Drawing.Size(619, 88)
        Me.grpAutomatedEvaluationTool_Att.TabIndex = 10
        Me.grpAutomatedEvaluationTool_Att.TabStop = False
        Me.grpAutomatedEvaluationTool_Att.Text = "Automated Evaluation Tool"
        '
        'rbtnOtherAtt_eval
        '
        Me.rbtnOtherAtt_eval.AutoSize = True
        Me.rbtnOtherAtt_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnOtherAtt_eval.Location = New System.Drawing.Point(18, 60)
        Me.rbtnOtherAtt_eval.Name = "rbtnOtherAtt_eval"
        Me.rbtnOtherAtt_eval.Size = New System.Drawing.Size(122, 22)
        Me.rbtnOtherAtt_eval.TabIndex = 5
        Me.rbtnOtherAtt_eval.TabStop = True
        Me.rbtnOtherAtt_eval.Text = "Other (identify)"
        Me.rbtnOtherAtt_eval.UseVisualStyleBackColor = True
        '
        'rbtnEZQ_AttOneStep_eval
        '
        Me.rbtnEZQ_AttOneStep_eval.AutoSize = True
        Me.rbtnEZQ_AttOneStep_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEZQ_AttOneStep_eval.Location = New System.Drawing.Point(18, 20)
        Me.rbtnEZQ_AttOneStep_eval.Name = "rbtnEZQ_AttOneStep_eval"
        Me.rbtnEZQ_AttOneStep_eval.Size = New System.Drawing.Size(545, 22)
        Me.rbtnEZQ_AttOneStep_eval.TabIndex = 2
        Me.rbtnEZQ_AttOneStep_eval.TabStop = True
        Me.rbtnEZQ_AttOneStep_eval.Text = "EZ-Quant Attribute evaluation (discovery, one-step acceptance; rate estimation)"
        Me.rbtnEZQ_AttOneStep_eval.UseVisualStyleBackColor = True
        '
        'rbtnEZQ_AttTwoStep_eval
        '
        Me.rbtnEZQ_AttTwoStep_eval.AutoSize = True
        Me.rbtnEZQ_AttTwoStep_eval.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rbtnEZQ_AttTwoStep_eval.Location = New System.Drawing.Point(18, 40)
        Me.rbtnEZQ_AttTwoStep_eval.Name = "rbtnEZQ_AttTwoStep_eval"
        Me.rbtnEZQ_AttTwoStep_eval.Size = New System.Drawing.Size(368, 22)
        Me.rbtnEZQ_AttTwoStep_eval.TabIndex = 3
        Me.rbtnEZQ_AttTwoStep_eval.TabStop = True
        Me.rbtnEZQ_AttTwoStep_eval.Text = "EZ-Quant Attribute evaluation (two-step acceptance)"
        Me.rbtnEZQ_AttTwoStep_eval.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel_Tab7)
        Me.TabPage7.Location = New System.Drawing.Point(4, 14)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(695, 614)
        Me.TabPage7.TabIndex = 7
        Me.TabPage7.Text = "Precision"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab7
        '
        Me.TableLayoutPanel_Tab7.AutoScroll = True
        Me.TableLayoutPanel_Tab7.ColumnCount = 3
        Me.TableLayoutPanel_Tab7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab7.Controls.Add(Me.TableLayoutPanel_Tab7b, 1, 0)
        Me.TableLayoutPanel_Tab7.Controls.Add(Me.TableLayoutPanel_Tab7c, 1, 1)
        Me.TableLayoutPanel_Tab7.Controls.Add(Me.TableLayoutPanel_Tab7d, 1, 3)
        Me.TableLayoutPanel_Tab7.Controls.Add(Me.TableLayoutPanel_Tab7e, 1, 2)
        Me.TableLayoutPanel_Tab7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_Tab7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab7.Name = "TableLayoutPanel_Tab7"
        Me.TableLayoutPanel_Tab7.RowCount = 5
        Me.TableLayoutPanel_Tab7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 179.0!))
        Me.TableLayoutPanel_Tab7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.TableLayoutPanel_Tab7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.TableLayoutPanel_Tab7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel_Tab7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel_Tab7.Size = New System.Drawing.Size(695, 650)
        Me.TableLayoutPanel_Tab7.TabIndex = 2
        '
        'TableLayoutPanel_Tab7b
        '
        Me.TableLayoutPanel_Tab7b.ColumnCount = 1
        Me.TableLayoutPanel_Tab7b.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7b.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel_Tab7b.Controls.Add(Me.grpPrecGoals_Var, 0, 0)
        Me.TableLayoutPanel_Tab7b.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_Tab7b.Location = New System.Drawing.Point(38, 3)
        Me.TableLayoutPanel_Tab7b.Name = "TableLayoutPanel_Tab7b"
        Me.TableLayoutPanel_Tab7b.RowCount = 2
        Me.TableLayoutPanel_Tab7b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
        Me.TableLayoutPanel_Tab7b.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_Tab7b.Size = New System.Drawing.Size(619, 173)
        Me.TableLayoutPanel_Tab7b.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSampleSize)
        Me.Panel1.Controls.Add(Me.lblSampleSize)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 140)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Panel1.Size = New System.Drawing.Size(613, 30)
        Me.Panel1.TabIndex = 5
        '
        'txtSampleSize
        '
        Me.txtSampleSize.Location = New System.Drawing.Point(486, 3)
        Me.txtSampleSize.Name = "txtSampleSize"
        Me.txtSampleSize.Size = New System.Drawing.Size(112, 26)
        Me.txtSampleSize.TabIndex = 8
        Me.txtSampleSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSampleSize
        '
        Me.lblSampleSize.AutoSize = True
        Me.lblSampleSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSampleSize.Location = New System.Drawing.Point(4, 6)
        Me.lblSampleSize.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSampleSize.Name = "lblSampleSize"
        Me.lblSampleSize.Size = New System.Drawing.Size(345, 20)
        Me.lblSampleSize.TabIndex = 2
        Me.lblSampleSize.Text = "Number of review items (high dollar and sample)"
        Me.lblSampleSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpPrecGoals_Var
        '
        Me.grpPrecGoals_Var.Controls.Add(Me.txtDesiredConfidence)
        Me.grpPrecGoals_Var.Controls.Add(Me.txtDesiredPrecision)
        Me.grpPrecGoals_Var.Controls.Add(Me.lblDesiredConfidence)
        Me.grpPrecGoals_Var.Controls.Add(Me.lblDesiredPrecision)
        Me.grpPrecGoals_Var.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpPrecGoals_Var.Location = New System.Drawing.Point(3, 3)
        Me.grpPrecGoals_Var.Name = "grpPrecGoals_Var"
        Me.grpPrecGoals_Var.Size = New System.Drawing.Size(613, 131)
        Me.grpPrecGoals_Var.TabIndex = 0
        Me.grpPrecGoals_Var.TabStop = False
        Me.grpPrecGoals_Var.Text = "Precision Goals"
        '
        'txtDesiredConfidence
        '
        Me.txtDesiredConfidence.Location = New System.Drawing.Point(486, 88)
        Me.txtDesiredConfidence.Name = "txtDesiredConfidence"
        Me.txtDesiredConfidence.Size = New System.Drawing.Size(112, 26)
        Me.txtDesiredConfidence.TabIndex = 3
        Me.txtDesiredConfidence.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDesiredPrecision
        '
        Me.txtDesiredPrecision.Location = New System.Drawing.Point(486, 34)
        Me.txtDesiredPrecision.Name = "txtDesiredPrecision"
        Me.txtDesiredPrecision.Size = New System.Drawing.Size(112, 26)
        Me.txtDesiredPrecision.TabIndex = 2
        Me.txtDesiredPrecision.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDesiredConfidence
        '
        Me.lblDesiredConfidence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDesiredConfidence.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDesiredConfidence.Location = New System.Drawing.Point(6, 76)
        Me.lblDesiredConfidence.Name = "lblDesiredConfidence"
        Me.lblDesiredConfidence.Size = New System.Drawing.Size(474, 50)
        Me.lblDesiredConfidence.TabIndex = 1
        Me.lblDesiredConfidence.Text = "Desired confidence level.  Desired assurance that the projection's " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "confidence interval will incl" &
    "ude the actual but unknown amount being" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "estimated by the sample.  (Max: 99%)"
        '
        'lblDesiredPrecision
        '
        Me.lblDesiredPrecision.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDesiredPrecision.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDesiredPrecision.Location = New System.Drawing.Point(5, 25)
        Me.lblDesiredPrecision.Name = "lblDesiredPrecision"
        Me.lblDesiredPrecision.Size = New System.Drawing.Size(475, 50)
        Me.lblDesiredPrecision.TabIndex = 0
        Me.lblDesiredPrecision.Text = "Desired maximum precision amount (a materiality threshold).  Equivalent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " to 1/" &
    "2 the width of the sample projection's confidence interval.  ($)"
        '
        'TableLayoutPanel_Tab7c
        '
        Me.TableLayoutPanel_Tab7c.ColumnCount = 1
        Me.TableLayoutPanel_Tab7c.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7c.Controls.Add(Me.lblPrecGoals_Att, 0, 0)
        Me.TableLayoutPanel_Tab7c.Controls.Add(Me.txtPrecGoals_Att_CERs, 0, 2)
        Me.TableLayoutPanel_Tab7c.Controls.Add(Me.lblPrecGoals_Att_CERs, 0, 1)
        Me.TableLayoutPanel_Tab7c.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab7c.Location = New System.Drawing.Point(38, 182)
        Me.TableLayoutPanel_Tab7c.Name = "TableLayoutPanel_Tab7c"
        Me.TableLayoutPanel_Tab7c.RowCount = 3
        Me.TableLayoutPanel_Tab7c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab7c.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab7c.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7c.Size = New System.Drawing.Size(619, 135)
        Me.TableLayoutPanel_Tab7c.TabIndex = 2
        '
        'lblPrecGoals_Att
        '
        Me.lblPrecGoals_Att.AutoSize = True
        Me.lblPrecGoals_Att.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPrecGoals_Att.Location = New System.Drawing.Point(3, 3)
        Me.lblPrecGoals_Att.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPrecGoals_Att.Name = "lblPrecGoals_Att"
        Me.lblPrecGoals_Att.Size = New System.Drawing.Size(119, 19)
        Me.lblPrecGoals_Att.TabIndex = 3
        Me.lblPrecGoals_Att.Text = "Precision Goals"
        Me.lblPrecGoals_Att.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrecGoals_Att_CERs
        '
        Me.txtPrecGoals_Att_CERs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrecGoals_Att_CERs.Location = New System.Drawing.Point(3, 50)
        Me.txtPrecGoals_Att_CERs.Name = "txtPrecGoals_Att_CERs"
        Me.txtPrecGoals_Att_CERs.Size = New System.Drawing.Size(613, 82)
        Me.txtPrecGoals_Att_CERs.TabIndex = 4
        Me.txtPrecGoals_Att_CERs.Text = ""
        '
        'lblPrecGoals_Att_CERs
        '
        Me.lblPrecGoals_Att_CERs.AutoSize = True
        Me.lblPrecGoals_Att_CERs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPrecGoals_Att_CERs.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPrecGoals_Att_CERs.Location = New System.Drawing.Point(3, 30)
        Me.lblPrecGoals_Att_CERs.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblPrecGoals_Att_CERs.Name = "lblPrecGoals_Att_CERs"
        Me.lblPrecGoals_Att_CERs.Size = New System.Drawing.Size(613, 17)
        Me.lblPrecGoals_Att_CERs.TabIndex = 5
        Me.lblPrecGoals_Att_CERs.Text = "List below the attributes tested.  For each, give the critical error rate and gov" &
    "ernment risk."
        '
        'TableLayoutPanel_Tab7d
        '
        Me.TableLayoutPanel_Tab7d.ColumnCount = 1
        Me.TableLayoutPanel_Tab7d.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7d.Controls.Add(Me.lblSampleSize_Att, 0, 0)
        Me.TableLayoutPanel_Tab7d.Controls.Add(Me.txtSampleSize_Att, 0, 2)
        Me.TableLayoutPanel_Tab7d.Controls.Add(Me.lblSampleSize_Att_2, 0, 1)
        Me.TableLayoutPanel_Tab7d.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab7d.Location = New System.Drawing.Point(38, 438)
        Me.TableLayoutPanel_Tab7d.Name = "TableLayoutPanel_Tab7d"
        Me.TableLayoutPanel_Tab7d.RowCount = 3
        Me.TableLayoutPanel_Tab7d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_Tab7d.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab7d.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7d.Size = New System.Drawing.Size(619, 152)
        Me.TableLayoutPanel_Tab7d.TabIndex = 3
        '
        'lblSampleSize_Att
        '
        Me.lblSampleSize_Att.AutoSize = True
        Me.lblSampleSize_Att.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSampleSize_Att.Location = New System.Drawing.Point(3, 3)
        Me.lblSampleSize_Att.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSampleSize_Att.Name = "lblSampleSize_Att"
        Me.lblSampleSize_Att.Size = New System.Drawing.Size(98, 19)
        Me.lblSampleSize_Att.TabIndex = 3
        Me.lblSampleSize_Att.Text = "Sample Size"
        Me.lblSampleSize_Att.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSampleSize_Att
        '
        Me.txtSampleSize_Att.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSampleSize_Att.Location = New System.Drawing.Point(3, 67)
        Me.txtSampleSize_Att.Name = "txtSampleSize_Att"
        Me.txtSampleSize_Att.Size = New System.Drawing.Size(613, 82)
        Me.txtSampleSize_Att.TabIndex = 4
        Me.txtSampleSize_Att.Text = ""
        '
        'lblSampleSize_Att_2
        '
        Me.lblSampleSize_Att_2.AutoSize = True
        Me.lblSampleSize_Att_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSampleSize_Att_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSampleSize_Att_2.Location = New System.Drawing.Point(3, 30)
        Me.lblSampleSize_Att_2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblSampleSize_Att_2.Name = "lblSampleSize_Att_2"
        Me.lblSampleSize_Att_2.Size = New System.Drawing.Size(613, 34)
        Me.lblSampleSize_Att_2.TabIndex = 5
        Me.lblSampleSize_Att_2.Text = "List below the sample size for each attribute tested.  If a software procedure wa" &
    "s used for sample sizing, give its name.  Otherwise, describe the rationale used" &
    " to determine sample size."
        '
        'TableLayoutPanel_Tab7e
        '
        Me.TableLayoutPanel_Tab7e.ColumnCount = 1
        Me.TableLayoutPanel_Tab7e.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7e.Controls.Add(Me.lblPrecGoals_Att_FARs, 0, 0)
        Me.TableLayoutPanel_Tab7e.Controls.Add(Me.txtPrecGoals_Att_FARs, 0, 1)
        Me.TableLayoutPanel_Tab7e.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab7e.Location = New System.Drawing.Point(38, 323)
        Me.TableLayoutPanel_Tab7e.Name = "TableLayoutPanel_Tab7e"
        Me.TableLayoutPanel_Tab7e.RowCount = 2
        Me.TableLayoutPanel_Tab7e.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab7e.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab7e.Size = New System.Drawing.Size(619, 109)
        Me.TableLayoutPanel_Tab7e.TabIndex = 4
        '
        'lblPrecGoals_Att_FARs
        '
        Me.lblPrecGoals_Att_FARs.AutoSize = True
        Me.lblPrecGoals_Att_FARs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPrecGoals_Att_FARs.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblPrecGoals_Att_FARs.Location = New System.Drawing.Point(3, 5)
        Me.lblPrecGoals_Att_FARs.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblPrecGoals_Att_FARs.Name = "lblPrecGoals_Att_FARs"
        Me.lblPrecGoals_Att_FARs.Size = New System.Drawing.Size(613, 17)
        Me.lblPrecGoals_Att_FARs.TabIndex = 6
        Me.lblPrecGoals_Att_FARs.Text = "List below the attributes tested.  For each, give the false error rate and false a" &
    "larm risk."
        '
        'txtPrecGoals_Att_FARs
        '
        Me.txtPrecGoals_Att_FARs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrecGoals_Att_FARs.Location = New System.Drawing.Point(3, 25)
        Me.txtPrecGoals_Att_FARs.Name = "txtPrecGoals_Att_FARs"
        Me.txtPrecGoals_Att_FARs.Size = New System.Drawing.Size(613, 81)
        Me.txtPrecGoals_Att_FARs.TabIndex = 7
        Me.txtPrecGoals_Att_FARs.Text = ""
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage8.Location = New System.Drawing.Point(4, 14)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(695, 614)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Template"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 10)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(685, 407)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'pnlProgressbar
        '
        Me.pnlProgressbar.Controls.Add(Me.ProgressBar)
        Me.pnlProgressbar.Controls.Add(Me.lbl_ProgressBar)
        Me.pnlProgressbar.Location = New System.Drawing.Point(0, 690)
        Me.pnlProgressbar.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgressbar.Name = "pnlProgressbar"
        Me.pnlProgressbar.Size = New System.Drawing.Size(397, 16)
        Me.pnlProgressbar.TabIndex = 10
        Me.pnlProgressbar.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(125, 1)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(5)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(250, 12)
        Me.ProgressBar.TabIndex = 1
        '
        'lbl_ProgressBar
        '
        Me.lbl_ProgressBar.AutoSize = True
        Me.lbl_ProgressBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_ProgressBar.Location = New System.Drawing.Point(3, 0)
        Me.lbl_ProgressBar.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbl_ProgressBar.Name = "lbl_ProgressBar"
        Me.lbl_ProgressBar.Size = New System.Drawing.Size(110, 16)
        Me.lbl_ProgressBar.TabIndex = 0
        Me.lbl_ProgressBar.Text = "Generating Word"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.btnSaveSplan)
        Me.Panel13.Controls.Add(Me.btnImportSplan)
        Me.Panel13.Controls.Add(Me.btnClearSplan)
        Me.Panel13.Controls.Add(Me.ToolStrip_Plan)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 706)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(709, 30)
        Me.Panel13.TabIndex = 12
        '
        'btnSaveSplan
        '
        Me.btnSaveSplan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSaveSplan.Location = New System.Drawing.Point(165, 1)
        Me.btnSaveSplan.Name = "btnSaveSplan"
        Me.btnSaveSplan.Size = New System.Drawing.Size(130, 27)
        Me.btnSaveSplan.TabIndex = 13
        Me.btnSaveSplan.Text = "Save plan only"
        Me.btnSaveSplan.UseVisualStyleBackColor = True
        '
        'btnImportSplan
        '
        Me.btnImportSplan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnImportSplan.Location = New System.Drawing.Point(10, 1)
        Me.btnImportSplan.Name = "btnImportSplan"
        Me.btnImportSplan.Size = New System.Drawing.Size(130, 27)
        Me.btnImportSplan.TabIndex = 12
        Me.btnImportSplan.Text = "Import plan only"
        Me.btnImportSplan.UseVisualStyleBackColor = True
        '
        'btnClearSplan
        '
        Me.btnClearSplan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnClearSplan.Location = New System.Drawing.Point(320, 1)
        Me.btnClearSplan.Name = "btnClearSplan"
        Me.btnClearSplan.Size = New System.Drawing.Size(130, 27)
        Me.btnClearSplan.TabIndex = 11
        Me.btnClearSplan.Text = "Clear All"
        Me.btnClearSplan.UseVisualStyleBackColor = True
        '
        'ToolStrip_Plan
        '
        Me.ToolStrip_Plan.AutoSize = False
        Me.ToolStrip_Plan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip_Plan.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Plan.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ToolStrip_Plan.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Plan.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip_Plan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Show_PrtPvw, Me.Tool_Show_Prt, Me.Tool_Show_ToWord, Me.Tool_Show_Close})
        Me.ToolStrip_Plan.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip_Plan.Location = New System.Drawing.Point(575, 2)
        Me.ToolStrip_Plan.Name = "ToolStrip_Plan"
        Me.ToolStrip_Plan.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip_Plan.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Plan.Size = New System.Drawing.Size(130, 30)
        Me.ToolStrip_Plan.TabIndex = 10
        Me.ToolStrip_Plan.Text = "ToolStrip_Show"
        '
        'Tool_Show_PrtPvw
        '
        Me.Tool_Show_PrtPvw.AutoSize = False
        Me.Tool_Show_PrtPvw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_PrtPvw.Image = CType(resources.GetObject("Tool_Show_PrtPvw.Image"), System.Drawing.Image)
        Me.Tool_Show_PrtPvw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Show_PrtPvw.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Show_PrtPvw.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.Tool_Show_PrtPvw.Name = "Tool_Show_PrtPvw"
        Me.Tool_Show_PrtPvw.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_PrtPvw.Text = "Vue"
        Me.Tool_Show_PrtPvw.ToolTipText = "Print Preview"
        '
        'Tool_Show_Prt
        '
        Me.Tool_Show_Prt.AutoSize = False
        Me.Tool_Show_Prt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_Prt.Image = CType(resources.GetObject("Tool_Show_Prt.Image"), System.Drawing.Image)
        Me.Tool_Show_Prt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Show_Prt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Show_Prt.Name = "Tool_Show_Prt"
        Me.Tool_Show_Prt.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_Prt.Text = "Prn"
        Me.Tool_Show_Prt.ToolTipText = "Print"
        '
        'Tool_Show_ToWord
        '
        Me.Tool_Show_ToWord.AutoSize = False
        Me.Tool_Show_ToWord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_ToWord.Image = CType(resources.GetObject("Tool_Show_ToWord.Image"), System.Drawing.Image)
        Me.Tool_Show_ToWord.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Show_ToWord.Name = "Tool_Show_ToWord"
        Me.Tool_Show_ToWord.Size = New System.Drawing.Size(28, 25)
        Me.Tool_Show_ToWord.Text = "Send to Word"
        Me.Tool_Show_ToWord.ToolTipText = "Send to MS Word"
        '
        'Tool_Show_Close
        '
        Me.Tool_Show_Close.AutoSize = False
        Me.Tool_Show_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_Close.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tool_Show_Close.Image = CType(resources.GetObject("Tool_Show_Close.Image"), System.Drawing.Image)
        Me.Tool_Show_Close.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Show_Close.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Show_Close.Name = "Tool_Show_Close"
        Me.Tool_Show_Close.Size = New System.Drawing.Size(25, 22)
        Me.Tool_Show_Close.Text = "Clo"
        Me.Tool_Show_Close.ToolTipText = "Back"
        '
        'TableLayoutPanel_TabTops
        '
        Me.TableLayoutPanel_TabTops.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel_TabTops.ColumnCount = 8
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_7, 5, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_4, 4, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_3, 3, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_2, 2, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_1, 1, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_0, 0, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_6, 7, 0)
        Me.TableLayoutPanel_TabTops.Controls.Add(Me.Tab_Label_5, 6, 0)
        Me.TableLayoutPanel_TabTops.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_TabTops.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_TabTops.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TableLayoutPanel_TabTops.Name = "TableLayoutPanel_TabTops"
        Me.TableLayoutPanel_TabTops.RowCount = 1
        Me.TableLayoutPanel_TabTops.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabTops.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel_TabTops.Size = New System.Drawing.Size(703, 52)
        Me.TableLayoutPanel_TabTops.TabIndex = 13
        '
        'Tab_Label_7
        '
        Me.Tab_Label_7.AutoSize = True
        Me.Tab_Label_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_7.Location = New System.Drawing.Point(441, 3)
        Me.Tab_Label_7.Name = "Tab_Label_7"
        Me.Tab_Label_7.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_7.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_7.TabIndex = 7
        Me.Tab_Label_7.Text = "Precision /" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Size"
        Me.Tab_Label_7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_4
        '
        Me.Tab_Label_4.AutoSize = True
        Me.Tab_Label_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_4.Location = New System.Drawing.Point(354, 3)
        Me.Tab_Label_4.Name = "Tab_Label_4"
        Me.Tab_Label_4.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_4.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_4.TabIndex = 4
        Me.Tab_Label_4.Text = "Sampling" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Approach"
        Me.Tab_Label_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_3
        '
        Me.Tab_Label_3.AutoSize = True
        Me.Tab_Label_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_3.Location = New System.Drawing.Point(267, 3)
        Me.Tab_Label_3.Name = "Tab_Label_3"
        Me.Tab_Label_3.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_3.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_3.TabIndex = 3
        Me.Tab_Label_3.Text = "Sampling" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Frame"
        Me.Tab_Label_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_2
        '
        Me.Tab_Label_2.AutoSize = True
        Me.Tab_Label_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_2.Location = New System.Drawing.Point(180, 3)
        Me.Tab_Label_2.Name = "Tab_Label_2"
        Me.Tab_Label_2.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_2.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_2.TabIndex = 2
        Me.Tab_Label_2.Text = "Universe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Descrip'n"
        Me.Tab_Label_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_1
        '
        Me.Tab_Label_1.AutoSize = True
        Me.Tab_Label_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_1.Location = New System.Drawing.Point(93, 3)
        Me.Tab_Label_1.Name = "Tab_Label_1"
        Me.Tab_Label_1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_1.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_1.TabIndex = 1
        Me.Tab_Label_1.Text = "Sampling" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Objective"
        Me.Tab_Label_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_0
        '
        Me.Tab_Label_0.AutoSize = True
        Me.Tab_Label_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_0.Location = New System.Drawing.Point(6, 3)
        Me.Tab_Label_0.Name = "Tab_Label_0"
        Me.Tab_Label_0.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_0.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_0.TabIndex = 0
        Me.Tab_Label_0.Text = "Assign't #," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Descrip'n"
        Me.Tab_Label_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_6
        '
        Me.Tab_Label_6.AutoSize = True
        Me.Tab_Label_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_6.Location = New System.Drawing.Point(615, 3)
        Me.Tab_Label_6.Name = "Tab_Label_6"
        Me.Tab_Label_6.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_6.Size = New System.Drawing.Size(82, 46)
        Me.Tab_Label_6.TabIndex = 6
        Me.Tab_Label_6.Text = "Sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Evaluation"
        Me.Tab_Label_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Tab_Label_5
        '
        Me.Tab_Label_5.AutoSize = True
        Me.Tab_Label_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Label_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tab_Label_5.Location = New System.Drawing.Point(528, 3)
        Me.Tab_Label_5.Name = "Tab_Label_5"
        Me.Tab_Label_5.Padding = New System.Windows.Forms.Padding(1, 0, 1, 3)
        Me.Tab_Label_5.Size = New System.Drawing.Size(78, 46)
        Me.Tab_Label_5.TabIndex = 5
        Me.Tab_Label_5.Text = "Sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Selection"
        Me.Tab_Label_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'SamplePlan_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 746)
        Me.Controls.Add(Me.TableLayoutPanel_form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "SamplePlan_form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Sample Plan Documentation"
        Me.TableLayoutPanel_form.ResumeLayout(False)
        Me.Tab_Splan.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel_Tab0.ResumeLayout(False)
        Me.TableLayoutPanel_Tab0.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.PerformLayout()
        Me.grpTestingFor.ResumeLayout(False)
        Me.grpTestingFor.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2.PerformLayout()
        Me.pnlUniverseItems.ResumeLayout(False)
        Me.pnlUniverseItems.PerformLayout()
        Me.pnlUniverseAmt.ResumeLayout(False)
        Me.pnlUniverseAmt.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.ResumeLayout(False)
        Me.grpReconciliation.ResumeLayout(False)
        Me.grpReconciliation.PerformLayout()
        Me.TableLayoutPanel_Tab3c.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3c.PerformLayout()
        Me.TableLayoutPanel_Tab3d.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3d.PerformLayout()
        Me.TableLayoutPanel_Tab3b.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3b.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel_Tab4.ResumeLayout(False)
        Me.grpSamplingFor.ResumeLayout(False)
        Me.grpSamplingFor.PerformLayout()
        Me.grpSamplingApproach.ResumeLayout(False)
        Me.grpSamplingApproach.PerformLayout()
        Me.grpAttSamplingTypeAtt.ResumeLayout(False)
        Me.grpAttSamplingTypeAtt.PerformLayout()
        Me.grpStratification.ResumeLayout(False)
        Me.grpStratification.PerformLayout()
        Me.TableLayoutPanel_Tab4b.ResumeLayout(False)
        Me.TableLayoutPanel_Tab4b.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel_Tab5.ResumeLayout(False)
        Me.grpSelectionMethod.ResumeLayout(False)
        Me.grpSelectionMethod.PerformLayout()
        Me.grpAutomatedSelectionTool.ResumeLayout(False)
        Me.grpAutomatedSelectionTool.PerformLayout()
        Me.grpManualSelection.ResumeLayout(False)
        Me.grpManualSelection.PerformLayout()
        Me.TableLayoutPanel_Tab5d.ResumeLayout(False)
        Me.TableLayoutPanel_Tab5d.PerformLayout()
        Me.TableLayoutPanel_Tab5b.ResumeLayout(False)
        Me.TableLayoutPanel_Tab5b.PerformLayout()
        Me.TableLayoutPanel_Tab5c.ResumeLayout(False)
        Me.TableLayoutPanel_Tab5c.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel_Tab6.ResumeLayout(False)
        Me.grpEvaluationMethod.ResumeLayout(False)
        Me.grpEvaluationMethod.PerformLayout()
        Me.TableLayoutPanel_Tab6b.ResumeLayout(False)
        Me.TableLayoutPanel_Tab6b.PerformLayout()
        Me.grpAutomatedEvaluationTool_Var.ResumeLayout(False)
        Me.grpAutomatedEvaluationTool_Var.PerformLayout()
        Me.TableLayoutPanel_Tab6c.ResumeLayout(False)
        Me.TableLayoutPanel_Tab6c.PerformLayout()
        Me.grpAutomatedEvaluationTool_Att.ResumeLayout(False)
        Me.grpAutomatedEvaluationTool_Att.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel_Tab7.ResumeLayout(False)
        Me.TableLayoutPanel_Tab7b.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpPrecGoals_Var.ResumeLayout(False)
        Me.grpPrecGoals_Var.PerformLayout()
        Me.TableLayoutPanel_Tab7c.ResumeLayout(False)
        Me.TableLayoutPanel_Tab7c.PerformLayout()
        Me.TableLayoutPanel_Tab7d.ResumeLayout(False)
        Me.TableLayoutPanel_Tab7d.PerformLayout()
        Me.TableLayoutPanel_Tab7e.ResumeLayout(False)
        Me.TableLayoutPanel_Tab7e.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.ToolStrip_Plan.ResumeLayout(False)
        Me.ToolStrip_Plan.PerformLayout()
        Me.TableLayoutPanel_TabTops.ResumeLayout(False)
        Me.TableLayoutPanel_TabTops.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
