<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SampleSizer_Amounts_form
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SampleSizer_Amounts_form))
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.VSize = New System.Windows.Forms.TabPage()
        Me.lblTab0 = New System.Windows.Forms.Label()
        Me.grpUniverse = New System.Windows.Forms.GroupBox()
        Me.lblUnvItems = New System.Windows.Forms.Label()
        Me.txtUnvItems = New System.Windows.Forms.TextBox()
        Me.lblUnvAmt = New System.Windows.Forms.Label()
        Me.txtUnvAmt = New System.Windows.Forms.TextBox()
        Me.grpHiDollar = New System.Windows.Forms.GroupBox()
        Me.rbtHiNone = New System.Windows.Forms.RadioButton()
        Me.rbtHiItems = New System.Windows.Forms.RadioButton()
        Me.lblHiDlrNum = New System.Windows.Forms.Label()
        Me.txtHiDlrNum = New System.Windows.Forms.TextBox()
        Me.lblHiDlrAmt = New System.Windows.Forms.Label()
        Me.txtHiDlrAmt = New System.Windows.Forms.TextBox()
        Me.grpGoals = New System.Windows.Forms.GroupBox()
        Me.lblPrec = New System.Windows.Forms.Label()
        Me.txtPrec = New System.Windows.Forms.TextBox()
        Me.lblConf = New System.Windows.Forms.Label()
        Me.txtConf = New System.Windows.Forms.TextBox()
        Me.chkGuessErr = New System.Windows.Forms.CheckBox()
        Me.txtErrRate = New System.Windows.Forms.TextBox()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel13 = New System.Windows.Forms.Panel()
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.VSize.SuspendLayout()
        Me.grpUniverse.SuspendLayout()
        Me.grpHiDollar.SuspendLayout()
        Me.grpGoals.SuspendLayout()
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
        Me.TabControl.Controls.Add(Me.VSize)
        Me.TabControl.Controls.Add(Me.OGenrl)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.TabIndex = 0
        '
        'VSize
        '
        Me.VSize.Controls.Add(Me.lblTab0)
        Me.VSize.Controls.Add(Me.grpUniverse)
        Me.VSize.Controls.Add(Me.grpHiDollar)
        Me.VSize.Controls.Add(Me.grpGoals)
        Me.VSize.Name = "VSize"
        Me.VSize.Tag = "Sample Size Estimation"
        Me.VSize.Text = "VSize"
        Me.VSize.UseVisualStyleBackColor = True
        '
        'lblTab0
        '
        Me.lblTab0.Location = New System.Drawing.Point(14, 8)
        Me.lblTab0.Name = "lblTab0"
        Me.lblTab0.Size = New System.Drawing.Size(660, 44)
        Me.lblTab0.Text = "Enter the universe and the sampling goals, then click Next for the physical unit and dollar unit sample sizes."
        '
        'grpUniverse
        '
        Me.grpUniverse.Controls.Add(Me.lblUnvItems)
        Me.grpUniverse.Controls.Add(Me.txtUnvItems)
        Me.grpUniverse.Controls.Add(Me.lblUnvAmt)
        Me.grpUniverse.Controls.Add(Me.txtUnvAmt)
        Me.grpUniverse.Location = New System.Drawing.Point(14, 56)
        Me.grpUniverse.Name = "grpUniverse"
        Me.grpUniverse.Size = New System.Drawing.Size(660, 96)
        Me.grpUniverse.TabIndex = 0
        Me.grpUniverse.TabStop = False
        Me.grpUniverse.Text = "Universe"
        '
        'lblUnvItems
        '
        Me.lblUnvItems.AutoSize = True
        Me.lblUnvItems.Location = New System.Drawing.Point(12, 28)
        Me.lblUnvItems.Name = "lblUnvItems"
        Me.lblUnvItems.Text = "Number of items"
        '
        'txtUnvItems
        '
        Me.txtUnvItems.Location = New System.Drawing.Point(330, 24)
        Me.txtUnvItems.Name = "txtUnvItems"
        Me.txtUnvItems.Size = New System.Drawing.Size(180, 26)
        Me.txtUnvItems.TabIndex = 0
        Me.txtUnvItems.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnvAmt
        '
        Me.lblUnvAmt.AutoSize = True
        Me.lblUnvAmt.Location = New System.Drawing.Point(12, 62)
        Me.lblUnvAmt.Name = "lblUnvAmt"
        Me.lblUnvAmt.Text = "Total amount (absolute values)"
        '
        'txtUnvAmt
        '
        Me.txtUnvAmt.Location = New System.Drawing.Point(330, 58)
        Me.txtUnvAmt.Name = "txtUnvAmt"
        Me.txtUnvAmt.Size = New System.Drawing.Size(180, 26)
        Me.txtUnvAmt.TabIndex = 1
        Me.txtUnvAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpHiDollar
        '
        Me.grpHiDollar.Controls.Add(Me.rbtHiNone)
        Me.grpHiDollar.Controls.Add(Me.rbtHiItems)
        Me.grpHiDollar.Controls.Add(Me.lblHiDlrNum)
        Me.grpHiDollar.Controls.Add(Me.txtHiDlrNum)
        Me.grpHiDollar.Controls.Add(Me.lblHiDlrAmt)
        Me.grpHiDollar.Controls.Add(Me.txtHiDlrAmt)
        Me.grpHiDollar.Location = New System.Drawing.Point(14, 160)
        Me.grpHiDollar.Name = "grpHiDollar"
        Me.grpHiDollar.Size = New System.Drawing.Size(660, 96)
        Me.grpHiDollar.TabIndex = 1
        Me.grpHiDollar.TabStop = False
        Me.grpHiDollar.Text = "High dollar stratum (reviewed 100%, left out of the sample)"
        '
        'rbtHiNone
        '
        Me.rbtHiNone.AutoSize = True
        Me.rbtHiNone.Checked = True
        Me.rbtHiNone.Location = New System.Drawing.Point(12, 26)
        Me.rbtHiNone.Name = "rbtHiNone"
        Me.rbtHiNone.TabIndex = 0
        Me.rbtHiNone.TabStop = True
        Me.rbtHiNone.Text = "None"
        '
        'rbtHiItems
        '
        Me.rbtHiItems.AutoSize = True
        Me.rbtHiItems.Location = New System.Drawing.Point(12, 58)
        Me.rbtHiItems.Name = "rbtHiItems"
        Me.rbtHiItems.TabIndex = 1
        Me.rbtHiItems.Text = "Items"
        '
        'lblHiDlrNum
        '
        Me.lblHiDlrNum.AutoSize = True
        Me.lblHiDlrNum.Location = New System.Drawing.Point(120, 60)
        Me.lblHiDlrNum.Name = "lblHiDlrNum"
        Me.lblHiDlrNum.Text = "Number"
        '
        'txtHiDlrNum
        '
        Me.txtHiDlrNum.Enabled = False
        Me.txtHiDlrNum.Location = New System.Drawing.Point(200, 56)
        Me.txtHiDlrNum.Name = "txtHiDlrNum"
        Me.txtHiDlrNum.Size = New System.Drawing.Size(110, 26)
        Me.txtHiDlrNum.TabIndex = 2
        Me.txtHiDlrNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHiDlrAmt
        '
        Me.lblHiDlrAmt.AutoSize = True
        Me.lblHiDlrAmt.Location = New System.Drawing.Point(330, 60)
        Me.lblHiDlrAmt.Name = "lblHiDlrAmt"
        Me.lblHiDlrAmt.Text = "Amount"
        '
        'txtHiDlrAmt
        '
        Me.txtHiDlrAmt.Enabled = False
        Me.txtHiDlrAmt.Location = New System.Drawing.Point(400, 56)
        Me.txtHiDlrAmt.Name = "txtHiDlrAmt"
        Me.txtHiDlrAmt.Size = New System.Drawing.Size(180, 26)
        Me.txtHiDlrAmt.TabIndex = 3
        Me.txtHiDlrAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpGoals
        '
        Me.grpGoals.Controls.Add(Me.lblPrec)
        Me.grpGoals.Controls.Add(Me.txtPrec)
        Me.grpGoals.Controls.Add(Me.lblConf)
        Me.grpGoals.Controls.Add(Me.txtConf)
        Me.grpGoals.Controls.Add(Me.chkGuessErr)
        Me.grpGoals.Controls.Add(Me.txtErrRate)
        Me.grpGoals.Location = New System.Drawing.Point(14, 264)
        Me.grpGoals.Name = "grpGoals"
        Me.grpGoals.Size = New System.Drawing.Size(660, 130)
        Me.grpGoals.TabIndex = 2
        Me.grpGoals.TabStop = False
        Me.grpGoals.Text = "Sampling goals"
        '
        'lblPrec
        '
        Me.lblPrec.AutoSize = True
        Me.lblPrec.Location = New System.Drawing.Point(12, 28)
        Me.lblPrec.Name = "lblPrec"
        Me.lblPrec.Text = "Precision (tolerable misstatement)"
        '
        'txtPrec
        '
        Me.txtPrec.Location = New System.Drawing.Point(330, 24)
        Me.txtPrec.Name = "txtPrec"
        Me.txtPrec.Size = New System.Drawing.Size(180, 26)
        Me.txtPrec.TabIndex = 0
        Me.txtPrec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConf
        '
        Me.lblConf.AutoSize = True
        Me.lblConf.Location = New System.Drawing.Point(12, 62)
        Me.lblConf.Name = "lblConf"
        Me.lblConf.Text = "Confidence (%)"
        '
        'txtConf
        '
        Me.txtConf.Location = New System.Drawing.Point(330, 58)
        Me.txtConf.Name = "txtConf"
        Me.txtConf.Size = New System.Drawing.Size(80, 26)
        Me.txtConf.TabIndex = 1
        Me.txtConf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkGuessErr
        '
        Me.chkGuessErr.AutoSize = True
        Me.chkGuessErr.Location = New System.Drawing.Point(12, 94)
        Me.chkGuessErr.Name = "chkGuessErr"
        Me.chkGuessErr.TabIndex = 2
        Me.chkGuessErr.Text = "Expected error rate (%)"
        '
        'txtErrRate
        '
        Me.txtErrRate.Enabled = False
        Me.txtErrRate.Location = New System.Drawing.Point(330, 92)
        Me.txtErrRate.Name = "txtErrRate"
        Me.txtErrRate.Size = New System.Drawing.Size(80, 26)
        Me.txtErrRate.TabIndex = 3
        Me.txtErrRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Name = "OGenrl"
        Me.OGenrl.Tag = "Sample Size Estimation:  results"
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
        Me.spdShow_Sheet1.ColumnCount = 2
        Me.spdShow_Sheet1.RowCount = 5
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.TabIndex = 10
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
        Me.pnlNavButtons.Controls.Add(Me.btnCancel)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlNavButtons.Name = "pnlNavButtons"
        Me.pnlNavButtons.Size = New System.Drawing.Size(370, 30)
        Me.pnlNavButtons.TabIndex = 17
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
        'SampleSizer_Amounts_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(706, 546)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Name = "SampleSizer_Amounts_form"
        Me.ShowIcon = False
        Me.Text = "Sample Size Estimation"
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.VSize.ResumeLayout(False)
        Me.grpUniverse.ResumeLayout(False)
        Me.grpUniverse.PerformLayout()
        Me.grpHiDollar.ResumeLayout(False)
        Me.grpHiDollar.PerformLayout()
        Me.grpGoals.ResumeLayout(False)
        Me.grpGoals.PerformLayout()
        Me.OGenrl.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel_Form As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlCoverTabs As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents VSize As System.Windows.Forms.TabPage
    Friend WithEvents lblTab0 As System.Windows.Forms.Label
    Friend WithEvents grpUniverse As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnvItems As System.Windows.Forms.Label
    Friend WithEvents txtUnvItems As System.Windows.Forms.TextBox
    Friend WithEvents lblUnvAmt As System.Windows.Forms.Label
    Friend WithEvents txtUnvAmt As System.Windows.Forms.TextBox
    Friend WithEvents grpHiDollar As System.Windows.Forms.GroupBox
    Friend WithEvents rbtHiNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbtHiItems As System.Windows.Forms.RadioButton
    Friend WithEvents lblHiDlrNum As System.Windows.Forms.Label
    Friend WithEvents txtHiDlrNum As System.Windows.Forms.TextBox
    Friend WithEvents lblHiDlrAmt As System.Windows.Forms.Label
    Friend WithEvents txtHiDlrAmt As System.Windows.Forms.TextBox
    Friend WithEvents grpGoals As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrec As System.Windows.Forms.Label
    Friend WithEvents txtPrec As System.Windows.Forms.TextBox
    Friend WithEvents lblConf As System.Windows.Forms.Label
    Friend WithEvents txtConf As System.Windows.Forms.TextBox
    Friend WithEvents chkGuessErr As System.Windows.Forms.CheckBox
    Friend WithEvents txtErrRate As System.Windows.Forms.TextBox
    Friend WithEvents OGenrl As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_TabOGen As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_spdShow As System.Windows.Forms.Label
    Friend WithEvents spdShow As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip_Show As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Show_PrtPvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Prt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Close As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlProgressbar As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlNavigate As System.Windows.Forms.Panel
    Friend WithEvents pnlNavButtons As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
