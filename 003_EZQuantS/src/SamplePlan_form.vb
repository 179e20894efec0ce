<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SamplePlan_form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    Dim PrecisionGoalLabelText_Att As String
    Dim ConfidenceGoalLabelText_Var As String
    Dim ConfidenceGoalLabelText_Att As String
    ''' <summary>
    ''' Despite the lbl prefix this is a String, not a control, and it is separate from the
    ''' lblSampleSize Label declared above. Assigning one leaves the other unchanged.
    ''' </summary>
    Dim lblSampleSize_Var As String
    Dim lblSampleSize_AttEst As String

End Class
