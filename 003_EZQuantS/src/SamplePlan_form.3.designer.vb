Partial Class SamplePlan_form
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDefineSampleUnit As System.Windows.Forms.RichTextBox
    Friend WithEvents txtDefineSampleScope As System.Windows.Forms.RichTextBox
    Friend WithEvents TableLayoutPanel_Tab4 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents grpSamplingFor As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSampling_Att As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSampling_Var As System.Windows.Forms.RadioButton
    Friend WithEvents grpSamplingApproach As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDlrUnit As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPhysUnit As System.Windows.Forms.RadioButton
    Friend WithEvents grpAttSamplingTypeAtt As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnAttEst As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAttTwoStep As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAttOneStep As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAttDisc As System.Windows.Forms.RadioButton
    Friend WithEvents grpStratification As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSimple As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnStratified As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnAttOther As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel_Tab4b As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExplainOther_Approach As System.Windows.Forms.Label
    Friend WithEvents txtExplainOtherAttType As System.Windows.Forms.RichTextBox

    Friend WithEvents TableLayoutPanel_Tab5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpSelectionMethod As System.Windows.Forms.GroupBox
    Friend WithEvents lblRandomStart As Label
    Friend WithEvents txtRandomStart As TextBox
    Friend WithEvents rbtnSelection_manual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSelection_automated As System.Windows.Forms.RadioButton
    Friend WithEvents grpAutomatedSelectionTool As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSamplingTool_Other As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSamplingTool_EZQ As System.Windows.Forms.RadioButton
    Friend WithEvents grpManualSelection As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnRandomize_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnRandomize_OtherAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnRandomize_EZQ As System.Windows.Forms.RadioButton

    Friend WithEvents TableLayoutPanel_Tab5d As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSelection_Describe As System.Windows.Forms.Label
    Friend WithEvents txtSelection_Describe As System.Windows.Forms.RichTextBox

    Friend WithEvents TableLayoutPanel_Tab5b As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSamplingTool_other As System.Windows.Forms.Label
    Friend WithEvents txtSamplingTool_other As System.Windows.Forms.RichTextBox

    Friend WithEvents TableLayoutPanel_Tab5c As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRandomize_Describe As System.Windows.Forms.Label
    Friend WithEvents txtRandomize_Describe As System.Windows.Forms.RichTextBox

    Friend WithEvents TableLayoutPanel_Tab6 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents grpEvaluationMethod As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnEvaluation_manual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEvaluation_automated As System.Windows.Forms.RadioButton

    Friend WithEvents TableLayoutPanel_Tab6b As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblEvaluation_Describe As System.Windows.Forms.Label
    Friend WithEvents txtManual_Describe As System.Windows.Forms.RichTextBox

    Friend WithEvents grpAutomatedEvaluationTool_Var As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnOtherVar_eval As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEZQ_AttTwoStep_eval As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEZQ_AttOneStep_eval As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEZQ_DUS_eval As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEZQ_PUS_eval As System.Windows.Forms.RadioButton

    Friend WithEvents TableLayoutPanel_Tab6c As System.Windows.Forms.TableLayoutPanel
End Class
