Partial Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel_Form As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlCoverTabs As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents AttSize As System.Windows.Forms.TabPage
    Friend WithEvents AttEval As System.Windows.Forms.TabPage
    Friend WithEvents Ranum As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnGo_RanSets As System.Windows.Forms.Button
    Friend WithEvents btnRanumSizer As System.Windows.Forms.Button
    Friend WithEvents txtRanStart As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRanStart As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblNumPerSet As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel_Ranges As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtRng_4_Hi As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Rng_4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Lo As System.Windows.Forms.Label
    Friend WithEvents lbl_Rng_3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Hi As System.Windows.Forms.Label
    Friend WithEvents lbl_Rng_2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Rng_1 As System.Windows.Forms.Label
    Friend WithEvents txtRng_1_Lo As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_1_Hi As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_2_Lo As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_2_Hi As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_3_Lo As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_3_Hi As System.Windows.Forms.TextBox
    Friend WithEvents txtRng_4_Lo As System.Windows.Forms.TextBox
    Friend WithEvents chkAllowDups As System.Windows.Forms.CheckBox
    Friend WithEvents OGenrl As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_TabOGen As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_spdShow As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents lblNote_OGenrl As System.Windows.Forms.Label
    Friend WithEvents ToolStrip_Show As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Show_PrtPvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Prt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Close As System.Windows.Forms.ToolStripButton
    Friend WithEvents spdShow As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlNavigate As System.Windows.Forms.Panel
    Friend WithEvents pnlNavButtons As System.Windows.Forms.Panel
    Friend WithEvents lblRptType As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpSizerType As System.Windows.Forms.GroupBox
    Friend WithEvents rbtSizerEst As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSizerTwoStep As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSizerOneStep As System.Windows.Forms.RadioButton

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sampling_Attributes_form))
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.AttSize = New System.Windows.Forms.TabPage()
        Me.TableLayoutSizer = New System.Windows.Forms.TableLayoutPanel()
        Me.grpSizerType = New System.Windows.Forms.GroupBox()
        Me.rbtSizerDisc = New System.Windows.Forms.RadioButton()
        Me.rbtSizerOneStep = New System.Windows.Forms.RadioButton()
        Me.rbtSizerTwoStep = New System.Windows.Forms.RadioButton()
        Me.rbtSizerEst = New System.Windows.Forms.RadioButton()
        Me.grpSizerUnv = New System.Windows.Forms.GroupBox()
        Me.label_lSizerUnvItems = New System.Windows.Forms.Label()
        Me.txtSizerUnvItems = New System.Windows.Forms.TextBox()
        Me.grpFalseAccept = New System.Windows.Forms.GroupBox()
        Me.label_CER = New System.Windows.Forms.Label()
        Me.txtCER = New System.Windows.Forms.TextBox()
        Me.label_GovRisk = New System.Windows.Forms.Label()
        Me.txtGovRisk = New System.Windows.Forms.TextBox()
        Me.grpFalseReject = New System.Windows.Forms.GroupBox()
        Me.label_FAR = New System.Windows.Forms.Label()
        Me.txtFAR = New System.Windows.Forms.TextBox()
        Me.label_FARisk = New System.Windows.Forms.Label()
        Me.txtFARisk = New System.Windows.Forms.TextBox()
        Me.grpSizerUnvRate = New System.Windows.Forms.GroupBox()
        Me.label_UnvRate = New System.Windows.Forms.Label()
        Me.txtUnvRate = New System.Windows.Forms.TextBox()
        Me.grpPrecGoal = New System.Windows.Forms.GroupBox()
        Me.label_ConfGoal = New System.Windows.Forms.Label()
        Me.txtConfGoal = New System.Windows.Forms.TextBox()
        Me.label_PrecRangeGoal = New System.Windows.Forms.Label()
        Me.txtPrecRangeGoal = New System.Windows.Forms.TextBox()
        Me.pnlSizerStep1 = New System.Windows.Forms.Panel()
        Me.lblStepOne = New System.Windows.Forms.Label()
        Me.label_SizerSamSize1 = New System.Windows.Forms.Label()
        Me.lblSizerSamSize1 = New System.Windows.Forms.Label()
        Me.label_SizerAcc1 = New System.Windows.Forms.Label()
        Me.lblSizerAcc1 = New System.Windows.Forms.Label()
        Me.btnSizerGo = New System.Windows.Forms.Button()
        Me.pnlSizerStep2 = New System.Windows.Forms.Panel()
        Me.lblSteptwo = New System.Windows.Forms.Label()
        Me.label_SizerSamSize2 = New System.Windows.Forms.Label()
        Me.lblSizerSamSize2 = New System.Windows.Forms.Label()
        Me.label_SizerAcc2 = New System.Windows.Forms.Label()
        Me.lblSizerAcc2 = New System.Windows.Forms.Label()
        Me.AttEval = New System.Windows.Forms.TabPage()
        Me.TableLayoutEval = New System.Windows.Forms.TableLayoutPanel()
        Me.grpEvalType = New System.Windows.Forms.GroupBox()
        Me.rbtEvalOneStep = New System.Windows.Forms.RadioButton()
        Me.rbtEvalTwoStep = New System.Windows.Forms.RadioButton()
        Me.grpEvalUnv = New System.Windows.Forms.GroupBox()
        Me.label_EvalUnvItems = New System.Windows.Forms.Label()
        Me.txtEvalUnvItems = New System.Windows.Forms.TextBox()
        Me.grpEvalResults_1Step = New System.Windows.Forms.GroupBox()
        Me.label_EvalSamSize = New System.Windows.Forms.Label()
        Me.txtEvalSamSize = New System.Windows.Forms.TextBox()
        Me.label_EvalErrors = New System.Windows.Forms.Label()
        Me.txtEvalErrors = New System.Windows.Forms.TextBox()
        Me.grpEvalResults_2Step = New System.Windows.Forms.GroupBox()
        Me.label_EvalSamSize1 = New System.Windows.Forms.Label()
        Me.txtEvalSamSize1 = New System.Windows.Forms.TextBox()
        Me.label_EvalErrors1 = New System.Windows.Forms.Label()
        Me.txtEvalErrors1 = New System.Windows.Forms.TextBox()
        Me.label_EvalSamSize2 = New System.Windows.Forms.Label()
        Me.txtEvalSamSize2 = New System.Windows.Forms.TextBox()
        Me.label_EvalErrors2 = New System.Windows.Forms.Label()
        Me.txtEvalErrors2 = New System.Windows.Forms.TextBox()
        Me.grpLimitOptions = New System.Windows.Forms.GroupBox()
        Me.rbtAchievedLimits = New System.Windows.Forms.RadioButton()
        Me.rbtAchievedConf = New System.Windows.Forms.RadioButton()
        Me.label_Limits = New System.Windows.Forms.Label()
        Me.cmbLimits = New System.Windows.Forms.ComboBox()
        Me.pnlSpeConf = New System.Windows.Forms.Panel()
        Me.lblSpecConf = New System.Windows.Forms.Label()
        Me.txtSpecConf = New System.Windows.Forms.TextBox()
        Me.pnlSpecLoLim = New System.Windows.Forms.Panel()
        Me.lblSpecLoLim = New System.Windows.Forms.Label()
        Me.txtSpecLoLim = New System.Windows.Forms.TextBox()
        Me.pnlSpecUpLim = New System.Windows.Forms.Panel()
        Me.lblSpecUpLim = New System.Windows.Forms.Label()
        Me.txtSpecUpLim = New System.Windows.Forms.TextBox()
        Me.pnlSmpRate = New System.Windows.Forms.Panel()
        Me.label_SmpRate = New System.Windows.Forms.Label()
        Me.lblSmpRate = New System.Windows.Forms.Label()
        Me.btnEvalGo = New System.Windows.Forms.Button()
        Me.pnlLoPrecLim = New System.Windows.Forms.Panel()
        Me.label_LoPrecLim = New System.Windows.Forms.Label()
        Me.lblLoPrecLim = New System.Windows.Forms.Label()
        Me.pnlUpPrecLim = New System.Windows.Forms.Panel()
        Me.label_UpPrecLim = New System.Windows.Forms.Label()
        Me.lblUpPrecLim = New System.Windows.Forms.Label()
        Me.pnlAchvdConf = New System.Windows.Forms.Panel()
        Me.label_AchvdConf = New System.Windows.Forms.Label()
        Me.lblAchvdConf = New System.Windows.Forms.Label()
        Me.Ranum = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblRanStart = New System.Windows.Forms.Label()
        Me.txtRanStart = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblNumPerSet = New System.Windows.Forms.Label()
        Me.UpDown_NumPerSet = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel_Ranges = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Lo = New System.Windows.Forms.Label()
        Me.lbl_Hi = New System.Windows.Forms.Label()
        Me.lbl_Rng_1 = New System.Windows.Forms.Label()
        Me.txtRng_1_Lo = New System.Windows.Forms.TextBox()
        Me.txtRng_1_Hi = New System.Windows.Forms.TextBox()
        Me.lbl_Rng_2 = New System.Windows.Forms.Label()
        Me.txtRng_2_Lo = New System.Windows.Forms.TextBox()
        Me.txtRng_2_Hi = New System.Windows.Forms.TextBox()
        Me.lbl_Rng_3 = New System.Windows.Forms.Label()
        Me.txtRng_3_Lo = New System.Windows.Forms.TextBox()
        Me.txtRng_3_Hi = New System.Windows.Forms.TextBox()
        Me.lbl_Rng_4 = New System.Windows.Forms.Label()
        Me.txtRng_4_Lo = New System.Windows.Forms.TextBox()
        Me.txtRng_4_Hi = New System.Windows.Forms.TextBox()
        Me.chkAllowDups = New System.Windows.Forms.CheckBox()
        Me.btnGo_RanSets = New System.Windows.Forms.Button()
        Me.btnRanumSizer = New System.Windows.Forms.Button()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblNote_OGenrl = New System.Windows.Forms.Label()
        Me.ToolStrip_Show = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
        Me.pnlProgressbar = New System.Windows.Forms.Panel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlNavigate = New System.Windows.Forms.Panel()
        Me.pnlNavButtons = New System.Windows.Forms.Panel()
        Me.lblRptType = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.grpEvalType.SuspendLayout()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.AttSize.SuspendLayout()
        Me.TableLayoutSizer.SuspendLayout()
        Me.AttEval.SuspendLayout()
        Me.TableLayoutEval.SuspendLayout()
        Me.Ranum.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.UpDown_NumPerSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_Ranges.SuspendLayout()
        Me.OGenrl.SuspendLayout()
        Me.TableLayoutPanel_TabOGen.SuspendLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.ToolStrip_Show.SuspendLayout()
        Me.pnlProgressbar.SuspendLayout()
        Me.pnlNavigate.SuspendLayout()
        Me.pnlNavButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_Form
        '
        Me.TableLayoutPanel_Form.ColumnCount = 1
        Me.TableLayoutPanel_Form.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlCoverTabs, 0, 0)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlProgressbar, 0, 1)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlNavigate, 0, 2)
        Me.TableLayoutPanel_Form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Form.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Form.Name = "TableLayoutPanel_Form"
        Me.TableLayoutPanel_Form.RowCount = 3
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Form.Size = New System.Drawing.Size(706, 546)
        Me.TableLayoutPanel_Form.TabIndex = 10
        '
        'pnlCoverTabs
        '
        Me.pnlCoverTabs.Controls.Add(Me.TabControl)
        Me.pnlCoverTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCoverTabs.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCoverTabs.Name = "pnlCoverTabs"
        Me.pnlCoverTabs.TabIndex = 11
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.AttSize)
        Me.TabControl.Controls.Add(Me.AttEval)
        Me.TabControl.Controls.Add(Me.Ranum)
        Me.TabControl.Controls.Add(Me.OGenrl)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.TabIndex = 0
        '
        'AttSize
        '
        Me.AttSize.Controls.Add(Me.TableLayoutSizer)
        Me.AttSize.Name = "AttSize"
        Me.AttSize.Tag = "Attribute Sample Sizer"
        Me.AttSize.Text = "AttSize"
        Me.AttSize.UseVisualStyleBackColor = True
        '
        'TableLayoutSizer
        '
        Me.TableLayoutSizer.ColumnCount = 1
        Me.TableLayoutSizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutSizer.Controls.Add(Me.grpSizerType, 0, 0)
        Me.TableLayoutSizer.Controls.Add(Me.grpSizerUnv, 0, 1)
        Me.TableLayoutSizer.Controls.Add(Me.grpFalseAccept, 0, 2)
        Me.TableLayoutSizer.Controls.Add(Me.grpFalseReject, 0, 3)
        Me.TableLayoutSizer.Controls.Add(Me.grpSizerUnvRate, 0, 4)
        Me.TableLayoutSizer.Controls.Add(Me.grpPrecGoal, 0, 5)
        Me.TableLayoutSizer.Controls.Add(Me.pnlSizerStep1, 0, 6)
        Me.TableLayoutSizer.Controls.Add(Me.pnlSizerStep2, 0, 7)
        Me.TableLayoutSizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutSizer.Name = "TableLayoutSizer"
        Me.TableLayoutSizer.Padding = New System.Windows.Forms.Padding(10, 5, 10, 0)
        Me.TableLayoutSizer.RowCount = 8
        For Each iHt As Single In New Single() {62.0!, 62.0!, 62.0!, 62.0!, 62.0!, 62.0!, 36.0!, 36.0!}
            Me.TableLayoutSizer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, iHt))
        Next
        Me.TableLayoutSizer.TabIndex = 0
        '
        'grpSizerType
        '
        Me.grpSizerType.Controls.Add(Me.rbtSizerDisc)
        Me.grpSizerType.Controls.Add(Me.rbtSizerOneStep)
        Me.grpSizerType.Controls.Add(Me.rbtSizerTwoStep)
        Me.grpSizerType.Controls.Add(Me.rbtSizerEst)
        Me.grpSizerType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSizerType.Name = "grpSizerType"
        Me.grpSizerType.TabIndex = 0
        Me.grpSizerType.TabStop = False
        Me.grpSizerType.Text = "Type of attribute sample"
        '
        'rbtSizerDisc
        '
        Me.rbtSizerDisc.AutoSize = True
        Me.rbtSizerDisc.Location = New System.Drawing.Point(12, 26)
        Me.rbtSizerDisc.Name = "rbtSizerDisc"
        Me.rbtSizerDisc.TabIndex = 0
        Me.rbtSizerDisc.Text = "Discovery"
        '
        'rbtSizerOneStep
        '
        Me.rbtSizerOneStep.AutoSize = True
        Me.rbtSizerOneStep.Location = New System.Drawing.Point(122, 26)
        Me.rbtSizerOneStep.Name = "rbtSizerOneStep"
        Me.rbtSizerOneStep.TabIndex = 1
        Me.rbtSizerOneStep.Text = "One-step acceptance"
        '
        'rbtSizerTwoStep
        '
        Me.rbtSizerTwoStep.AutoSize = True
        Me.rbtSizerTwoStep.Location = New System.Drawing.Point(340, 26)
        Me.rbtSizerTwoStep.Name = "rbtSizerTwoStep"
        Me.rbtSizerTwoStep.TabIndex = 2
        Me.rbtSizerTwoStep.Text = "Two-step acceptance"
        '
        'rbtSizerEst
        '
        Me.rbtSizerEst.AutoSize = True
        Me.rbtSizerEst.Location = New System.Drawing.Point(560, 26)
        Me.rbtSizerEst.Name = "rbtSizerEst"
        Me.rbtSizerEst.TabIndex = 3
        Me.rbtSizerEst.Text = "Estimation"
        '
        'grpSizerUnv
        '
        Me.grpSizerUnv.Controls.Add(Me.label_lSizerUnvItems)
        Me.grpSizerUnv.Controls.Add(Me.txtSizerUnvItems)
        Me.grpSizerUnv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSizerUnv.Name = "grpSizerUnv"
        Me.grpSizerUnv.TabIndex = 1
        Me.grpSizerUnv.TabStop = False
        Me.grpSizerUnv.Text = "Universe"
        '
        'label_lSizerUnvItems
        '
        Me.label_lSizerUnvItems.AutoSize = True
        Me.label_lSizerUnvItems.Location = New System.Drawing.Point(12, 26)
        Me.label_lSizerUnvItems.Name = "label_lSizerUnvItems"
        Me.label_lSizerUnvItems.Text = "Number of universe items"
        '
        'txtSizerUnvItems
        '
        Me.txtSizerUnvItems.Location = New System.Drawing.Point(250, 22)
        Me.txtSizerUnvItems.Name = "txtSizerUnvItems"
        Me.txtSizerUnvItems.Size = New System.Drawing.Size(120, 26)
        Me.txtSizerUnvItems.TabIndex = 0
        Me.txtSizerUnvItems.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpFalseAccept
        '
        Me.grpFalseAccept.Controls.Add(Me.label_CER)
        Me.grpFalseAccept.Controls.Add(Me.txtCER)
        Me.grpFalseAccept.Controls.Add(Me.label_GovRisk)
        Me.grpFalseAccept.Controls.Add(Me.txtGovRisk)
        Me.grpFalseAccept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFalseAccept.Name = "grpFalseAccept"
        Me.grpFalseAccept.TabIndex = 2
        Me.grpFalseAccept.TabStop = False
        Me.grpFalseAccept.Text = "False acceptance"
        '
        'label_CER
        '
        Me.label_CER.AutoSize = True
        Me.label_CER.Location = New System.Drawing.Point(12, 26)
        Me.label_CER.Name = "label_CER"
        Me.label_CER.Text = "Critical error rate (%)"
        '
        'txtCER
        '
        Me.txtCER.Location = New System.Drawing.Point(250, 22)
        Me.txtCER.Name = "txtCER"
        Me.txtCER.Size = New System.Drawing.Size(70, 26)
        Me.txtCER.TabIndex = 0
        Me.txtCER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_GovRisk
        '
        Me.label_GovRisk.AutoSize = True
        Me.label_GovRisk.Location = New System.Drawing.Point(350, 26)
        Me.label_GovRisk.Name = "label_GovRisk"
        Me.label_GovRisk.Text = "Risk of false acceptance (%)"
        '
        'txtGovRisk
        '
        Me.txtGovRisk.Location = New System.Drawing.Point(580, 22)
        Me.txtGovRisk.Name = "txtGovRisk"
        Me.txtGovRisk.Size = New System.Drawing.Size(70, 26)
        Me.txtGovRisk.TabIndex = 1
        Me.txtGovRisk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpFalseReject
        '
        Me.grpFalseReject.Controls.Add(Me.label_FAR)
        Me.grpFalseReject.Controls.Add(Me.txtFAR)
        Me.grpFalseReject.Controls.Add(Me.label_FARisk)
        Me.grpFalseReject.Controls.Add(Me.txtFARisk)
        Me.grpFalseReject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFalseReject.Name = "grpFalseReject"
        Me.grpFalseReject.TabIndex = 3
        Me.grpFalseReject.TabStop = False
        Me.grpFalseReject.Text = "False rejection (false alarm)"
        '
        'label_FAR
        '
        Me.label_FAR.AutoSize = True
        Me.label_FAR.Location = New System.Drawing.Point(12, 26)
        Me.label_FAR.Name = "label_FAR"
        Me.label_FAR.Text = "False alarm rate (%)"
        '
        'txtFAR
        '
        Me.txtFAR.Location = New System.Drawing.Point(250, 22)
        Me.txtFAR.Name = "txtFAR"
        Me.txtFAR.Size = New System.Drawing.Size(70, 26)
        Me.txtFAR.TabIndex = 0
        Me.txtFAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_FARisk
        '
        Me.label_FARisk.AutoSize = True
        Me.label_FARisk.Location = New System.Drawing.Point(350, 26)
        Me.label_FARisk.Name = "label_FARisk"
        Me.label_FARisk.Text = "Risk of false alarm (%)"
        '
        'txtFARisk
        '
        Me.txtFARisk.Location = New System.Drawing.Point(580, 22)
        Me.txtFARisk.Name = "txtFARisk"
        Me.txtFARisk.Size = New System.Drawing.Size(70, 26)
        Me.txtFARisk.TabIndex = 1
        Me.txtFARisk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpSizerUnvRate
        '
        Me.grpSizerUnvRate.Controls.Add(Me.label_UnvRate)
        Me.grpSizerUnvRate.Controls.Add(Me.txtUnvRate)
        Me.grpSizerUnvRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSizerUnvRate.Name = "grpSizerUnvRate"
        Me.grpSizerUnvRate.TabIndex = 4
        Me.grpSizerUnvRate.TabStop = False
        Me.grpSizerUnvRate.Text = "Universe error rate"
        '
        'label_UnvRate
        '
        Me.label_UnvRate.AutoSize = True
        Me.label_UnvRate.Location = New System.Drawing.Point(12, 26)
        Me.label_UnvRate.Name = "label_UnvRate"
        Me.label_UnvRate.Text = "Expected error rate (%)"
        '
        'txtUnvRate
        '
        Me.txtUnvRate.Location = New System.Drawing.Point(250, 22)
        Me.txtUnvRate.Name = "txtUnvRate"
        Me.txtUnvRate.Size = New System.Drawing.Size(70, 26)
        Me.txtUnvRate.TabIndex = 0
        Me.txtUnvRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpPrecGoal
        '
        Me.grpPrecGoal.Controls.Add(Me.label_ConfGoal)
        Me.grpPrecGoal.Controls.Add(Me.txtConfGoal)
        Me.grpPrecGoal.Controls.Add(Me.label_PrecRangeGoal)
        Me.grpPrecGoal.Controls.Add(Me.txtPrecRangeGoal)
        Me.grpPrecGoal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPrecGoal.Name = "grpPrecGoal"
        Me.grpPrecGoal.TabIndex = 5
        Me.grpPrecGoal.TabStop = False
        Me.grpPrecGoal.Text = "Precision goal (two-sided)"
        '
        'label_ConfGoal
        '
        Me.label_ConfGoal.AutoSize = True
        Me.label_ConfGoal.Location = New System.Drawing.Point(12, 26)
        Me.label_ConfGoal.Name = "label_ConfGoal"
        Me.label_ConfGoal.Text = "Confidence (%)"
        '
        'txtConfGoal
        '
        Me.txtConfGoal.Location = New System.Drawing.Point(250, 22)
        Me.txtConfGoal.Name = "txtConfGoal"
        Me.txtConfGoal.Size = New System.Drawing.Size(70, 26)
        Me.txtConfGoal.TabIndex = 0
        Me.txtConfGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_PrecRangeGoal
        '
        Me.label_PrecRangeGoal.AutoSize = True
        Me.label_PrecRangeGoal.Location = New System.Drawing.Point(350, 26)
        Me.label_PrecRangeGoal.Name = "label_PrecRangeGoal"
        Me.label_PrecRangeGoal.Text = "Precision range (+/- %)"
        '
        'txtPrecRangeGoal
        '
        Me.txtPrecRangeGoal.Location = New System.Drawing.Point(580, 22)
        Me.txtPrecRangeGoal.Name = "txtPrecRangeGoal"
        Me.txtPrecRangeGoal.Size = New System.Drawing.Size(70, 26)
        Me.txtPrecRangeGoal.TabIndex = 1
        Me.txtPrecRangeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSizerStep1
        '
        Me.pnlSizerStep1.Controls.Add(Me.lblStepOne)
        Me.pnlSizerStep1.Controls.Add(Me.label_SizerSamSize1)
        Me.pnlSizerStep1.Controls.Add(Me.lblSizerSamSize1)
        Me.pnlSizerStep1.Controls.Add(Me.label_SizerAcc1)
        Me.pnlSizerStep1.Controls.Add(Me.lblSizerAcc1)
        Me.pnlSizerStep1.Controls.Add(Me.btnSizerGo)
        Me.pnlSizerStep1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSizerStep1.Name = "pnlSizerStep1"
        Me.pnlSizerStep1.TabIndex = 6
        '
        'lblStepOne
        '
        Me.lblStepOne.AutoSize = True
        Me.lblStepOne.Location = New System.Drawing.Point(4, 8)
        Me.lblStepOne.Name = "lblStepOne"
        Me.lblStepOne.Text = "Step 1:"
        '
        'label_SizerSamSize1
        '
        Me.label_SizerSamSize1.AutoSize = True
        Me.label_SizerSamSize1.Location = New System.Drawing.Point(70, 8)
        Me.label_SizerSamSize1.Name = "label_SizerSamSize1"
        Me.label_SizerSamSize1.Text = "Sample size"
        '
        'lblSizerSamSize1
        '
        Me.lblSizerSamSize1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSizerSamSize1.Location = New System.Drawing.Point(170, 5)
        Me.lblSizerSamSize1.Name = "lblSizerSamSize1"
        Me.lblSizerSamSize1.Size = New System.Drawing.Size(90, 24)
        Me.lblSizerSamSize1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label_SizerAcc1
        '
        Me.label_SizerAcc1.AutoSize = True
        Me.label_SizerAcc1.Location = New System.Drawing.Point(280, 8)
        Me.label_SizerAcc1.Name = "label_SizerAcc1"
        Me.label_SizerAcc1.Text = "Acceptance number"
        '
        'lblSizerAcc1
        '
        Me.lblSizerAcc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSizerAcc1.Location = New System.Drawing.Point(440, 5)
        Me.lblSizerAcc1.Name = "lblSizerAcc1"
        Me.lblSizerAcc1.Size = New System.Drawing.Size(60, 24)
        Me.lblSizerAcc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSizerGo
        '
        Me.btnSizerGo.Location = New System.Drawing.Point(560, 2)
        Me.btnSizerGo.Name = "btnSizerGo"
        Me.btnSizerGo.Size = New System.Drawing.Size(100, 30)
        Me.btnSizerGo.TabIndex = 0
        Me.btnSizerGo.Text = "Go"
        Me.btnSizerGo.UseVisualStyleBackColor = True
        '
        'pnlSizerStep2
        '
        Me.pnlSizerStep2.Controls.Add(Me.lblSteptwo)
        Me.pnlSizerStep2.Controls.Add(Me.label_SizerSamSize2)
        Me.pnlSizerStep2.Controls.Add(Me.lblSizerSamSize2)
        Me.pnlSizerStep2.Controls.Add(Me.label_SizerAcc2)
        Me.pnlSizerStep2.Controls.Add(Me.lblSizerAcc2)
        Me.pnlSizerStep2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSizerStep2.Name = "pnlSizerStep2"
        Me.pnlSizerStep2.TabIndex = 7
        '
        'lblSteptwo
        '
        Me.lblSteptwo.AutoSize = True
        Me.lblSteptwo.Location = New System.Drawing.Point(4, 8)
        Me.lblSteptwo.Name = "lblSteptwo"
        Me.lblSteptwo.Text = "Step 2:"
        '
        'label_SizerSamSize2
        '
        Me.label_SizerSamSize2.AutoSize = True
        Me.label_SizerSamSize2.Location = New System.Drawing.Point(70, 8)
        Me.label_SizerSamSize2.Name = "label_SizerSamSize2"
        Me.label_SizerSamSize2.Text = "Sample size"
        '
        'lblSizerSamSize2
        '
        Me.lblSizerSamSize2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSizerSamSize2.Location = New System.Drawing.Point(170, 5)
        Me.lblSizerSamSize2.Name = "lblSizerSamSize2"
        Me.lblSizerSamSize2.Size = New System.Drawing.Size(90, 24)
        Me.lblSizerSamSize2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label_SizerAcc2
        '
        Me.label_SizerAcc2.AutoSize = True
        Me.label_SizerAcc2.Location = New System.Drawing.Point(280, 8)
        Me.label_SizerAcc2.Name = "label_SizerAcc2"
        Me.label_SizerAcc2.Text = "Acceptance number"
        '
        'lblSizerAcc2
        '
        Me.lblSizerAcc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSizerAcc2.Location = New System.Drawing.Point(440, 5)
        Me.lblSizerAcc2.Name = "lblSizerAcc2"
        Me.lblSizerAcc2.Size = New System.Drawing.Size(60, 24)
        Me.lblSizerAcc2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AttEval
        '
        Me.AttEval.Controls.Add(Me.TableLayoutEval)
        Me.AttEval.Name = "AttEval"
        Me.AttEval.Tag = "Attribute Sample Evaluation"
        Me.AttEval.Text = "AttEval"
        Me.AttEval.UseVisualStyleBackColor = True
        '
        'TableLayoutEval
        '
        Me.TableLayoutEval.ColumnCount = 1
        Me.TableLayoutEval.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutEval.Controls.Add(Me.grpEvalType, 0, 0)
        Me.TableLayoutEval.Controls.Add(Me.grpEvalUnv, 0, 1)
        Me.TableLayoutEval.Controls.Add(Me.grpEvalResults_1Step, 0, 2)
        Me.TableLayoutEval.Controls.Add(Me.grpEvalResults_2Step, 0, 3)
        Me.TableLayoutEval.Controls.Add(Me.grpLimitOptions, 0, 4)
        Me.TableLayoutEval.Controls.Add(Me.pnlSmpRate, 0, 5)
        Me.TableLayoutEval.Controls.Add(Me.pnlLoPrecLim, 0, 6)
        Me.TableLayoutEval.Controls.Add(Me.pnlUpPrecLim, 0, 7)
        Me.TableLayoutEval.Controls.Add(Me.pnlAchvdConf, 0, 8)
        Me.TableLayoutEval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutEval.Name = "TableLayoutEval"
        Me.TableLayoutEval.Padding = New System.Windows.Forms.Padding(10, 5, 10, 0)
        Me.TableLayoutEval.RowCount = 9
        For Each iHt As Single In New Single() {58.0!, 58.0!, 58.0!, 90.0!, 96.0!, 32.0!, 28.0!, 28.0!, 28.0!}
            Me.TableLayoutEval.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, iHt))
        Next
        Me.TableLayoutEval.TabIndex = 0
        '
        'grpEvalType
        '
        Me.grpEvalType.Controls.Add(Me.rbtEvalOneStep)
        Me.grpEvalType.Controls.Add(Me.rbtEvalTwoStep)
        Me.grpEvalType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEvalType.Name = "grpEvalType"
        Me.grpEvalType.TabIndex = 0
        Me.grpEvalType.TabStop = False
        Me.grpEvalType.Text = "Type of attribute sample"
        '
        'rbtEvalOneStep
        '
        Me.rbtEvalOneStep.AutoSize = True
        Me.rbtEvalOneStep.Location = New System.Drawing.Point(12, 24)
        Me.rbtEvalOneStep.Name = "rbtEvalOneStep"
        Me.rbtEvalOneStep.TabIndex = 0
        Me.rbtEvalOneStep.Text = "One-step sample"
        '
        'rbtEvalTwoStep
        '
        Me.rbtEvalTwoStep.AutoSize = True
        Me.rbtEvalTwoStep.Location = New System.Drawing.Point(250, 24)
        Me.rbtEvalTwoStep.Name = "rbtEvalTwoStep"
        Me.rbtEvalTwoStep.TabIndex = 1
        Me.rbtEvalTwoStep.Text = "Two-step sample"
        '
        'grpEvalUnv
        '
        Me.grpEvalUnv.Controls.Add(Me.label_EvalUnvItems)
        Me.grpEvalUnv.Controls.Add(Me.txtEvalUnvItems)
        Me.grpEvalUnv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEvalUnv.Name = "grpEvalUnv"
        Me.grpEvalUnv.TabIndex = 1
        Me.grpEvalUnv.TabStop = False
        Me.grpEvalUnv.Text = "Universe"
        '
        'label_EvalUnvItems
        '
        Me.label_EvalUnvItems.AutoSize = True
        Me.label_EvalUnvItems.Location = New System.Drawing.Point(12, 26)
        Me.label_EvalUnvItems.Name = "label_EvalUnvItems"
        Me.label_EvalUnvItems.Text = "Number of universe items"
        '
        'txtEvalUnvItems
        '
        Me.txtEvalUnvItems.Location = New System.Drawing.Point(250, 22)
        Me.txtEvalUnvItems.Name = "txtEvalUnvItems"
        Me.txtEvalUnvItems.Size = New System.Drawing.Size(120, 26)
        Me.txtEvalUnvItems.TabIndex = 0
        Me.txtEvalUnvItems.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpEvalResults_1Step
        '
        Me.grpEvalResults_1Step.Controls.Add(Me.label_EvalSamSize)
        Me.grpEvalResults_1Step.Controls.Add(Me.txtEvalSamSize)
        Me.grpEvalResults_1Step.Controls.Add(Me.label_EvalErrors)
        Me.grpEvalResults_1Step.Controls.Add(Me.txtEvalErrors)
        Me.grpEvalResults_1Step.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEvalResults_1Step.Name = "grpEvalResults_1Step"
        Me.grpEvalResults_1Step.TabIndex = 2
        Me.grpEvalResults_1Step.TabStop = False
        Me.grpEvalResults_1Step.Text = "Sample results"
        '
        'label_EvalSamSize
        '
        Me.label_EvalSamSize.AutoSize = True
        Me.label_EvalSamSize.Location = New System.Drawing.Point(12, 26)
        Me.label_EvalSamSize.Name = "label_EvalSamSize"
        Me.label_EvalSamSize.Text = "Sample size"
        '
        'txtEvalSamSize
        '
        Me.txtEvalSamSize.Location = New System.Drawing.Point(250, 22)
        Me.txtEvalSamSize.Name = "txtEvalSamSize"
        Me.txtEvalSamSize.Size = New System.Drawing.Size(90, 26)
        Me.txtEvalSamSize.TabIndex = 0
        Me.txtEvalSamSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_EvalErrors
        '
        Me.label_EvalErrors.AutoSize = True
        Me.label_EvalErrors.Location = New System.Drawing.Point(370, 26)
        Me.label_EvalErrors.Name = "label_EvalErrors"
        Me.label_EvalErrors.Text = "Errors found"
        '
        'txtEvalErrors
        '
        Me.txtEvalErrors.Location = New System.Drawing.Point(580, 22)
        Me.txtEvalErrors.Name = "txtEvalErrors"
        Me.txtEvalErrors.Size = New System.Drawing.Size(70, 26)
        Me.txtEvalErrors.TabIndex = 1
        Me.txtEvalErrors.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpEvalResults_2Step
        '
        Me.grpEvalResults_2Step.Controls.Add(Me.label_EvalSamSize1)
        Me.grpEvalResults_2Step.Controls.Add(Me.txtEvalSamSize1)
        Me.grpEvalResults_2Step.Controls.Add(Me.label_EvalErrors1)
        Me.grpEvalResults_2Step.Controls.Add(Me.txtEvalErrors1)
        Me.grpEvalResults_2Step.Controls.Add(Me.label_EvalSamSize2)
        Me.grpEvalResults_2Step.Controls.Add(Me.txtEvalSamSize2)
        Me.grpEvalResults_2Step.Controls.Add(Me.label_EvalErrors2)
        Me.grpEvalResults_2Step.Controls.Add(Me.txtEvalErrors2)
        Me.grpEvalResults_2Step.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEvalResults_2Step.Name = "grpEvalResults_2Step"
        Me.grpEvalResults_2Step.TabIndex = 3
        Me.grpEvalResults_2Step.TabStop = False
        Me.grpEvalResults_2Step.Text = "Sample results"
        '
        'label_EvalSamSize1
        '
        Me.label_EvalSamSize1.AutoSize = True
        Me.label_EvalSamSize1.Location = New System.Drawing.Point(12, 26)
        Me.label_EvalSamSize1.Name = "label_EvalSamSize1"
        Me.label_EvalSamSize1.Text = "Step 1 sample size"
        '
        'txtEvalSamSize1
        '
        Me.txtEvalSamSize1.Location = New System.Drawing.Point(250, 22)
        Me.txtEvalSamSize1.Name = "txtEvalSamSize1"
        Me.txtEvalSamSize1.Size = New System.Drawing.Size(90, 26)
        Me.txtEvalSamSize1.TabIndex = 0
        Me.txtEvalSamSize1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_EvalErrors1
        '
        Me.label_EvalErrors1.AutoSize = True
        Me.label_EvalErrors1.Location = New System.Drawing.Point(370, 26)
        Me.label_EvalErrors1.Name = "label_EvalErrors1"
        Me.label_EvalErrors1.Text = "Step 1 errors"
        '
        'txtEvalErrors1
        '
        Me.txtEvalErrors1.Location = New System.Drawing.Point(580, 22)
        Me.txtEvalErrors1.Name = "txtEvalErrors1"
        Me.txtEvalErrors1.Size = New System.Drawing.Size(70, 26)
        Me.txtEvalErrors1.TabIndex = 1
        Me.txtEvalErrors1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_EvalSamSize2
        '
        Me.label_EvalSamSize2.AutoSize = True
        Me.label_EvalSamSize2.Location = New System.Drawing.Point(12, 58)
        Me.label_EvalSamSize2.Name = "label_EvalSamSize2"
        Me.label_EvalSamSize2.Text = "Step 2 sample size"
        '
        'txtEvalSamSize2
        '
        Me.txtEvalSamSize2.Location = New System.Drawing.Point(250, 54)
        Me.txtEvalSamSize2.Name = "txtEvalSamSize2"
        Me.txtEvalSamSize2.Size = New System.Drawing.Size(90, 26)
        Me.txtEvalSamSize2.TabIndex = 2
        Me.txtEvalSamSize2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'label_EvalErrors2
        '
        Me.label_EvalErrors2.AutoSize = True
        Me.label_EvalErrors2.Location = New System.Drawing.Point(370, 58)
        Me.label_EvalErrors2.Name = "label_EvalErrors2"
        Me.label_EvalErrors2.Text = "Step 2 errors"
        '
        'txtEvalErrors2
        '
        Me.txtEvalErrors2.Location = New System.Drawing.Point(580, 54)
        Me.txtEvalErrors2.Name = "txtEvalErrors2"
        Me.txtEvalErrors2.Size = New System.Drawing.Size(70, 26)
        Me.txtEvalErrors2.TabIndex = 3
        Me.txtEvalErrors2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpLimitOptions
        '
        Me.grpLimitOptions.Controls.Add(Me.rbtAchievedLimits)
        Me.grpLimitOptions.Controls.Add(Me.rbtAchievedConf)
        Me.grpLimitOptions.Controls.Add(Me.label_Limits)
        Me.grpLimitOptions.Controls.Add(Me.cmbLimits)
        Me.grpLimitOptions.Controls.Add(Me.pnlSpeConf)
        Me.grpLimitOptions.Controls.Add(Me.pnlSpecLoLim)
        Me.grpLimitOptions.Controls.Add(Me.pnlSpecUpLim)
        Me.grpLimitOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLimitOptions.Name = "grpLimitOptions"
        Me.grpLimitOptions.TabIndex = 4
        Me.grpLimitOptions.TabStop = False
        Me.grpLimitOptions.Text = "Evaluation"
        '
        'rbtAchievedLimits
        '
        Me.rbtAchievedLimits.AutoSize = True
        Me.rbtAchievedLimits.Checked = True
        Me.rbtAchievedLimits.Location = New System.Drawing.Point(12, 24)
        Me.rbtAchievedLimits.Name = "rbtAchievedLimits"
        Me.rbtAchievedLimits.TabIndex = 0
        Me.rbtAchievedLimits.TabStop = True
        Me.rbtAchievedLimits.Text = "Limits at a confidence"
        '
        'rbtAchievedConf
        '
        Me.rbtAchievedConf.AutoSize = True
        Me.rbtAchievedConf.Location = New System.Drawing.Point(250, 24)
        Me.rbtAchievedConf.Name = "rbtAchievedConf"
        Me.rbtAchievedConf.TabIndex = 1
        Me.rbtAchievedConf.Text = "Confidence for limits"
        '
        'label_Limits
        '
        Me.label_Limits.AutoSize = True
        Me.label_Limits.Location = New System.Drawing.Point(480, 26)
        Me.label_Limits.Name = "label_Limits"
        Me.label_Limits.Text = "Limit(s)"
        '
        'cmbLimits
        '
        Me.cmbLimits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimits.FormattingEnabled = True
        Me.cmbLimits.Items.AddRange(New Object() {"Both", "Upper-only", "Lower-only"})
        Me.cmbLimits.Location = New System.Drawing.Point(550, 22)
        Me.cmbLimits.Name = "cmbLimits"
        Me.cmbLimits.Size = New System.Drawing.Size(120, 28)
        Me.cmbLimits.TabIndex = 2
        '
        'pnlSpeConf
        '
        Me.pnlSpeConf.Controls.Add(Me.lblSpecConf)
        Me.pnlSpeConf.Controls.Add(Me.txtSpecConf)
        Me.pnlSpeConf.Location = New System.Drawing.Point(6, 56)
        Me.pnlSpeConf.Name = "pnlSpeConf"
        Me.pnlSpeConf.Size = New System.Drawing.Size(330, 32)
        Me.pnlSpeConf.TabIndex = 3
        '
        'lblSpecConf
        '
        Me.lblSpecConf.AutoSize = True
        Me.lblSpecConf.Location = New System.Drawing.Point(6, 6)
        Me.lblSpecConf.Name = "lblSpecConf"
        Me.lblSpecConf.Text = "Confidence (%)"
        '
        'txtSpecConf
        '
        Me.txtSpecConf.Location = New System.Drawing.Point(244, 2)
        Me.txtSpecConf.Name = "txtSpecConf"
        Me.txtSpecConf.Size = New System.Drawing.Size(70, 26)
        Me.txtSpecConf.TabIndex = 0
        Me.txtSpecConf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSpecLoLim
        '
        Me.pnlSpecLoLim.Controls.Add(Me.lblSpecLoLim)
        Me.pnlSpecLoLim.Controls.Add(Me.txtSpecLoLim)
        Me.pnlSpecLoLim.Location = New System.Drawing.Point(6, 56)
        Me.pnlSpecLoLim.Name = "pnlSpecLoLim"
        Me.pnlSpecLoLim.Size = New System.Drawing.Size(330, 32)
        Me.pnlSpecLoLim.TabIndex = 4
        Me.pnlSpecLoLim.Visible = False
        '
        'lblSpecLoLim
        '
        Me.lblSpecLoLim.AutoSize = True
        Me.lblSpecLoLim.Location = New System.Drawing.Point(6, 6)
        Me.lblSpecLoLim.Name = "lblSpecLoLim"
        Me.lblSpecLoLim.Text = "Lower limit (%)"
        '
        'txtSpecLoLim
        '
        Me.txtSpecLoLim.Location = New System.Drawing.Point(244, 2)
        Me.txtSpecLoLim.Name = "txtSpecLoLim"
        Me.txtSpecLoLim.Size = New System.Drawing.Size(70, 26)
        Me.txtSpecLoLim.TabIndex = 0
        Me.txtSpecLoLim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSpecUpLim
        '
        Me.pnlSpecUpLim.Controls.Add(Me.lblSpecUpLim)
        Me.pnlSpecUpLim.Controls.Add(Me.txtSpecUpLim)
        Me.pnlSpecUpLim.Location = New System.Drawing.Point(344, 56)
        Me.pnlSpecUpLim.Name = "pnlSpecUpLim"
        Me.pnlSpecUpLim.Size = New System.Drawing.Size(330, 32)
        Me.pnlSpecUpLim.TabIndex = 5
        Me.pnlSpecUpLim.Visible = False
        '
        'lblSpecUpLim
        '
        Me.lblSpecUpLim.AutoSize = True
        Me.lblSpecUpLim.Location = New System.Drawing.Point(6, 6)
        Me.lblSpecUpLim.Name = "lblSpecUpLim"
        Me.lblSpecUpLim.Text = "Upper limit (%)"
        '
        'txtSpecUpLim
        '
        Me.txtSpecUpLim.Location = New System.Drawing.Point(236, 2)
        Me.txtSpecUpLim.Name = "txtSpecUpLim"
        Me.txtSpecUpLim.Size = New System.Drawing.Size(70, 26)
        Me.txtSpecUpLim.TabIndex = 0
        Me.txtSpecUpLim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSmpRate
        '
        Me.pnlSmpRate.Controls.Add(Me.label_SmpRate)
        Me.pnlSmpRate.Controls.Add(Me.lblSmpRate)
        Me.pnlSmpRate.Controls.Add(Me.btnEvalGo)
        Me.pnlSmpRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSmpRate.Name = "pnlSmpRate"
        Me.pnlSmpRate.TabIndex = 5
        '
        'label_SmpRate
        '
        Me.label_SmpRate.AutoSize = True
        Me.label_SmpRate.Location = New System.Drawing.Point(12, 6)
        Me.label_SmpRate.Name = "label_SmpRate"
        Me.label_SmpRate.Text = "Sample error rate (%)"
        '
        'lblSmpRate
        '
        Me.lblSmpRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSmpRate.Location = New System.Drawing.Point(250, 3)
        Me.lblSmpRate.Name = "lblSmpRate"
        Me.lblSmpRate.Size = New System.Drawing.Size(90, 24)
        Me.lblSmpRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEvalGo
        '
        Me.btnEvalGo.Location = New System.Drawing.Point(560, 1)
        Me.btnEvalGo.Name = "btnEvalGo"
        Me.btnEvalGo.Size = New System.Drawing.Size(100, 30)
        Me.btnEvalGo.TabIndex = 0
        Me.btnEvalGo.Text = "Go"
        Me.btnEvalGo.UseVisualStyleBackColor = True
        '
        'pnlLoPrecLim
        '
        Me.pnlLoPrecLim.Controls.Add(Me.label_LoPrecLim)
        Me.pnlLoPrecLim.Controls.Add(Me.lblLoPrecLim)
        Me.pnlLoPrecLim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoPrecLim.Name = "pnlLoPrecLim"
        Me.pnlLoPrecLim.TabIndex = 6
        '
        'label_LoPrecLim
        '
        Me.label_LoPrecLim.AutoSize = True
        Me.label_LoPrecLim.Location = New System.Drawing.Point(12, 4)
        Me.label_LoPrecLim.Name = "label_LoPrecLim"
        Me.label_LoPrecLim.Text = "Lower precision limit (%)"
        '
        'lblLoPrecLim
        '
        Me.lblLoPrecLim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoPrecLim.Location = New System.Drawing.Point(250, 1)
        Me.lblLoPrecLim.Name = "lblLoPrecLim"
        Me.lblLoPrecLim.Size = New System.Drawing.Size(90, 24)
        Me.lblLoPrecLim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlUpPrecLim
        '
        Me.pnlUpPrecLim.Controls.Add(Me.label_UpPrecLim)
        Me.pnlUpPrecLim.Controls.Add(Me.lblUpPrecLim)
        Me.pnlUpPrecLim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUpPrecLim.Name = "pnlUpPrecLim"
        Me.pnlUpPrecLim.TabIndex = 7
        '
        'label_UpPrecLim
        '
        Me.label_UpPrecLim.AutoSize = True
        Me.label_UpPrecLim.Location = New System.Drawing.Point(12, 4)
        Me.label_UpPrecLim.Name = "label_UpPrecLim"
        Me.label_UpPrecLim.Text = "Upper precision limit (%)"
        '
        'lblUpPrecLim
        '
        Me.lblUpPrecLim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpPrecLim.Location = New System.Drawing.Point(250, 1)
        Me.lblUpPrecLim.Name = "lblUpPrecLim"
        Me.lblUpPrecLim.Size = New System.Drawing.Size(90, 24)
        Me.lblUpPrecLim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAchvdConf
        '
        Me.pnlAchvdConf.Controls.Add(Me.label_AchvdConf)
        Me.pnlAchvdConf.Controls.Add(Me.lblAchvdConf)
        Me.pnlAchvdConf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAchvdConf.Name = "pnlAchvdConf"
        Me.pnlAchvdConf.TabIndex = 8
        '
        'label_AchvdConf
        '
        Me.label_AchvdConf.AutoSize = True
        Me.label_AchvdConf.Location = New System.Drawing.Point(12, 4)
        Me.label_AchvdConf.Name = "label_AchvdConf"
        Me.label_AchvdConf.Text = "Achieved confidence (%)"
        '
        'lblAchvdConf
        '
        Me.lblAchvdConf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAchvdConf.Location = New System.Drawing.Point(250, 1)
        Me.lblAchvdConf.Name = "lblAchvdConf"
        Me.lblAchvdConf.Size = New System.Drawing.Size(90, 24)
        Me.lblAchvdConf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Ranum
        '
        Me.Ranum.Controls.Add(Me.Panel1)
        Me.Ranum.Name = "Ranum"
        Me.Ranum.Tag = "Random Numbers"
        Me.Ranum.Text = "Ranum"
        Me.Ranum.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblRanStart)
        Me.Panel1.Controls.Add(Me.txtRanStart)
        Me.Panel1.Controls.Add(Me.lblNumber)
        Me.Panel1.Controls.Add(Me.txtNumber)
        Me.Panel1.Controls.Add(Me.lblNumPerSet)
        Me.Panel1.Controls.Add(Me.UpDown_NumPerSet)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel_Ranges)
        Me.Panel1.Controls.Add(Me.chkAllowDups)
        Me.Panel1.Controls.Add(Me.btnGo_RanSets)
        Me.Panel1.Controls.Add(Me.btnRanumSizer)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 0
        '
        'lblRanStart
        '
        Me.lblRanStart.AutoSize = True
        Me.lblRanStart.Location = New System.Drawing.Point(20, 24)
        Me.lblRanStart.Name = "lblRanStart"
        Me.lblRanStart.Text = "Random start (blank: generated)"
        '
        'txtRanStart
        '
        Me.txtRanStart.Location = New System.Drawing.Point(320, 20)
        Me.txtRanStart.Name = "txtRanStart"
        Me.txtRanStart.Size = New System.Drawing.Size(120, 26)
        Me.txtRanStart.TabIndex = 0
        Me.txtRanStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(20, 60)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Text = "How many random numbers (sets)"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(320, 56)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(120, 26)
        Me.txtNumber.TabIndex = 1
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNumPerSet
        '
        Me.lblNumPerSet.AutoSize = True
        Me.lblNumPerSet.Location = New System.Drawing.Point(20, 96)
        Me.lblNumPerSet.Name = "lblNumPerSet"
        Me.lblNumPerSet.Text = "Numbers per set"
        '
        'UpDown_NumPerSet
        '
        Me.UpDown_NumPerSet.Location = New System.Drawing.Point(320, 92)
        Me.UpDown_NumPerSet.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.UpDown_NumPerSet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_NumPerSet.Name = "UpDown_NumPerSet"
        Me.UpDown_NumPerSet.Size = New System.Drawing.Size(60, 26)
        Me.UpDown_NumPerSet.TabIndex = 2
        Me.UpDown_NumPerSet.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TableLayoutPanel_Ranges
        '
        Me.TableLayoutPanel_Ranges.ColumnCount = 3
        Me.TableLayoutPanel_Ranges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_Ranges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel_Ranges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Lo, 1, 0)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Hi, 2, 0)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Rng_1, 0, 1)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_1_Lo, 1, 1)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_1_Hi, 2, 1)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Rng_2, 0, 2)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_2_Lo, 1, 2)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_2_Hi, 2, 2)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Rng_3, 0, 3)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_3_Lo, 1, 3)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_3_Hi, 2, 3)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.lbl_Rng_4, 0, 4)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_4_Lo, 1, 4)
        Me.TableLayoutPanel_Ranges.Controls.Add(Me.txtRng_4_Hi, 2, 4)
        Me.TableLayoutPanel_Ranges.Location = New System.Drawing.Point(20, 132)
        Me.TableLayoutPanel_Ranges.Name = "TableLayoutPanel_Ranges"
        Me.TableLayoutPanel_Ranges.RowCount = 5
        For iRow As Integer = 0 To 4
            Me.TableLayoutPanel_Ranges.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Next
        Me.TableLayoutPanel_Ranges.Size = New System.Drawing.Size(430, 165)
        Me.TableLayoutPanel_Ranges.TabIndex = 3
        '
        'lbl_Lo, lbl_Hi, lbl_Rng_1..4 and the range boxes
        '
        Me.lbl_Lo.AutoSize = True
        Me.lbl_Lo.Name = "lbl_Lo"
        Me.lbl_Lo.Text = "From"
        Me.lbl_Hi.AutoSize = True
        Me.lbl_Hi.Name = "lbl_Hi"
        Me.lbl_Hi.Text = "To"
        Me.lbl_Rng_1.AutoSize = True
        Me.lbl_Rng_1.Name = "lbl_Rng_1"
        Me.lbl_Rng_1.Text = "Range 1"
        Me.lbl_Rng_2.AutoSize = True
        Me.lbl_Rng_2.Name = "lbl_Rng_2"
        Me.lbl_Rng_2.Text = "Range 2"
        Me.lbl_Rng_3.AutoSize = True
        Me.lbl_Rng_3.Name = "lbl_Rng_3"
        Me.lbl_Rng_3.Text = "Range 3"
        Me.lbl_Rng_4.AutoSize = True
        Me.lbl_Rng_4.Name = "lbl_Rng_4"
        Me.lbl_Rng_4.Text = "Range 4"
        Dim iTab As Integer = 4
        For Each txtRng As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {Me.txtRng_1_Lo, Me.txtRng_1_Hi, Me.txtRng_2_Lo, Me.txtRng_2_Hi, Me.txtRng_3_Lo, Me.txtRng_3_Hi, Me.txtRng_4_Lo, Me.txtRng_4_Hi}
            txtRng.Size = New System.Drawing.Size(130, 26)
            txtRng.TabIndex = iTab
            txtRng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            iTab += 1
        Next
        Me.txtRng_1_Lo.Name = "txtRng_1_Lo"
        Me.txtRng_1_Hi.Name = "txtRng_1_Hi"
        Me.txtRng_2_Lo.Name = "txtRng_2_Lo"
        Me.txtRng_2_Hi.Name = "txtRng_2_Hi"
        Me.txtRng_3_Lo.Name = "txtRng_3_Lo"
        Me.txtRng_3_Hi.Name = "txtRng_3_Hi"
        Me.txtRng_4_Lo.Name = "txtRng_4_Lo"
        Me.txtRng_4_Hi.Name = "txtRng_4_Hi"
        '
        'chkAllowDups
        '
        Me.chkAllowDups.AutoSize = True
        Me.chkAllowDups.Location = New System.Drawing.Point(20, 310)
        Me.chkAllowDups.Name = "chkAllowDups"
        Me.chkAllowDups.TabIndex = 12
        Me.chkAllowDups.Text = "Allow duplicates"
        '
        'btnGo_RanSets
        '
        Me.btnGo_RanSets.Location = New System.Drawing.Point(20, 350)
        Me.btnGo_RanSets.Name = "btnGo_RanSets"
        Me.btnGo_RanSets.Size = New System.Drawing.Size(100, 30)
        Me.btnGo_RanSets.TabIndex = 13
        Me.btnGo_RanSets.Text = "Go"
        Me.btnGo_RanSets.UseVisualStyleBackColor = True
        '
        'btnRanumSizer
        '
        Me.btnRanumSizer.Location = New System.Drawing.Point(140, 350)
        Me.btnRanumSizer.Name = "btnRanumSizer"
        Me.btnRanumSizer.Size = New System.Drawing.Size(160, 30)
        Me.btnRanumSizer.TabIndex = 14
        Me.btnRanumSizer.Text = "Sample Size ..."
        Me.btnRanumSizer.UseVisualStyleBackColor = True
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Name = "OGenrl"
        Me.OGenrl.Tag = ""
        Me.OGenrl.Text = "OGenrl"
        Me.OGenrl.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_TabOGen
        '
        Me.TableLayoutPanel_TabOGen.ColumnCount = 3
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.lbl_spdShow, 1, 0)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.spdShow, 1, 1)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Panel13, 1, 2)
        Me.TableLayoutPanel_TabOGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabOGen.Name = "TableLayoutPanel_TabOGen"
        Me.TableLayoutPanel_TabOGen.RowCount = 3
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel_TabOGen.TabIndex = 2
        '
        'lbl_spdShow
        '
        Me.lbl_spdShow.AutoSize = True
        Me.lbl_spdShow.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_spdShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_spdShow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.lbl_spdShow.Name = "lbl_spdShow"
        Me.lbl_spdShow.TabIndex = 7
        Me.lbl_spdShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'spdShow
        '
        Me.spdShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdShow.Margin = New System.Windows.Forms.Padding(0)
        Me.spdShow.Name = "spdShow"
        Me.spdShow.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdShow_Sheet1})
        Me.spdShow.TabIndex = 11
        '
        'spdShow_Sheet1
        '
        Me.spdShow_Sheet1.Reset()
        Me.spdShow_Sheet1.SheetName = "Sheet1"
        Me.spdShow_Sheet1.ColumnCount = 5
        Me.spdShow_Sheet1.RowCount = 5
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.lblNote_OGenrl)
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.TabIndex = 10
        '
        'lblNote_OGenrl
        '
        Me.lblNote_OGenrl.AutoSize = True
        Me.lblNote_OGenrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNote_OGenrl.Location = New System.Drawing.Point(0, 8)
        Me.lblNote_OGenrl.Name = "lblNote_OGenrl"
        '
        'ToolStrip_Show
        '
        Me.ToolStrip_Show.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStrip_Show.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Show.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip_Show.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Show_PrtPvw, Me.Tool_Show_Prt, Me.Tool_Show_ToXL, Me.Tool_Show_Close})
        Me.ToolStrip_Show.Name = "ToolStrip_Show"
        Me.ToolStrip_Show.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Show.Size = New System.Drawing.Size(150, 32)
        Me.ToolStrip_Show.TabIndex = 10
        '
        'Tool_Show_PrtPvw, Tool_Show_Prt, Tool_Show_ToXL, Tool_Show_Close
        '
        Me.Tool_Show_PrtPvw.AutoSize = False
        Me.Tool_Show_PrtPvw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_PrtPvw.Image = CType(resources.GetObject("Tool_Show_PrtPvw.Image"), System.Drawing.Image)
        Me.Tool_Show_PrtPvw.Name = "Tool_Show_PrtPvw"
        Me.Tool_Show_PrtPvw.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_PrtPvw.Text = "Vue"
        Me.Tool_Show_PrtPvw.ToolTipText = "Print Preview"
        Me.Tool_Show_Prt.AutoSize = False
        Me.Tool_Show_Prt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_Prt.Image = CType(resources.GetObject("Tool_Show_Prt.Image"), System.Drawing.Image)
        Me.Tool_Show_Prt.Name = "Tool_Show_Prt"
        Me.Tool_Show_Prt.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_Prt.Text = "Prn"
        Me.Tool_Show_Prt.ToolTipText = "Print"
        Me.Tool_Show_ToXL.AutoSize = False
        Me.Tool_Show_ToXL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_ToXL.Image = CType(resources.GetObject("Tool_Show_ToXL.Image"), System.Drawing.Image)
        Me.Tool_Show_ToXL.Name = "Tool_Show_ToXL"
        Me.Tool_Show_ToXL.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_ToXL.Text = "Send to Excel"
        Me.Tool_Show_ToXL.ToolTipText = "Send to Excel"
        Me.Tool_Show_Close.AutoSize = False
        Me.Tool_Show_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_Close.Image = CType(resources.GetObject("Tool_Show_Close.Image"), System.Drawing.Image)
        Me.Tool_Show_Close.Name = "Tool_Show_Close"
        Me.Tool_Show_Close.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_Close.Text = "Clo"
        Me.Tool_Show_Close.ToolTipText = "Back"
        '
        'pnlProgressbar
        '
        Me.pnlProgressbar.Controls.Add(Me.ProgressBar)
        Me.pnlProgressbar.Controls.Add(Me.Label1)
        Me.pnlProgressbar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgressbar.Name = "pnlProgressbar"
        Me.pnlProgressbar.TabIndex = 3
        Me.pnlProgressbar.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(130, 4)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(250, 12)
        Me.ProgressBar.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Generating Excel"
        '
        'pnlNavigate
        '
        Me.pnlNavigate.Controls.Add(Me.pnlNavButtons)
        Me.pnlNavigate.Controls.Add(Me.btnHelp)
        Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNavigate.Name = "pnlNavigate"
        Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(4, 2, 4, 1)
        Me.pnlNavigate.TabIndex = 19
        '
        'pnlNavButtons
        '
        Me.pnlNavButtons.Controls.Add(Me.lblRptType)
        Me.pnlNavButtons.Controls.Add(Me.btnCancel)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlNavButtons.Name = "pnlNavButtons"
        Me.pnlNavButtons.Size = New System.Drawing.Size(370, 30)
        Me.pnlNavButtons.TabIndex = 17
        '
        'lblRptType
        '
        Me.lblRptType.Location = New System.Drawing.Point(104, 4)
        Me.lblRptType.Name = "lblRptType"
        Me.lblRptType.Size = New System.Drawing.Size(54, 26)
        Me.lblRptType.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(164, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(100, 30)
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.TabIndex = 16
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 30)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'Sampling_Attributes_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(706, 546)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Name = "Sampling_Attributes_form"
        Me.ShowIcon = False
        Me.Text = "Attribute Sampling"
        Me.grpEvalType.ResumeLayout(False)
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.AttSize.ResumeLayout(False)
        Me.TableLayoutSizer.ResumeLayout(False)
        Me.AttEval.ResumeLayout(False)
        Me.TableLayoutEval.ResumeLayout(False)
        Me.Ranum.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.UpDown_NumPerSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_Ranges.ResumeLayout(False)
        Me.TableLayoutPanel_Ranges.PerformLayout()
        Me.OGenrl.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
