Partial Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel_Form As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlCoverTabs As System.Windows.Forms.Panel
    Friend WithEvents lblMask As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlProgressbar As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlNavigate As System.Windows.Forms.Panel
    Friend WithEvents pnlNavButtons As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TxtU As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_Tab1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents VScrollBar_Text As System.Windows.Forms.VScrollBar
    Friend WithEvents Panel_1_1 As System.Windows.Forms.Panel
    Friend WithEvents chkTextFileHasFieldTitles As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumTextFields As System.Windows.Forms.Label
    Friend WithEvents UpDown_TextFields As System.Windows.Forms.NumericUpDown
    Friend WithEvents AccU As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_Tab2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab2_1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_2_1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_Queries As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Tables As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox_Tables_Queries As System.Windows.Forms.ComboBox
    Friend WithEvents Label_2_1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanelTab2_2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label_2_2 As System.Windows.Forms.Label
    Friend WithEvents Panel_2_2 As System.Windows.Forms.Panel
    Friend WithEvents lstNumberFields As System.Windows.Forms.ListBox
    Friend WithEvents TableLayoutPanelTab2_3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstDescFields As System.Windows.Forms.ListBox
    Friend WithEvents lstDescFieldsSelected As System.Windows.Forms.ListBox
    Friend WithEvents lblAvailFields As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel_2_4 As System.Windows.Forms.Panel
    Friend WithEvents btnDeSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectOne As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnDeSelectOne As System.Windows.Forms.Button
    Friend WithEvents lblSelectedFields As System.Windows.Forms.Label
    Private WithEvents XcelU As System.Windows.Forms.TabPage
    Friend WithEvents USho As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_tab4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents spdExcelFileFields_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel_3_1 As System.Windows.Forms.Panel
    Friend WithEvents lblNumExcelFields As System.Windows.Forms.Label
    Friend WithEvents chkIgnoreHiddenRows As System.Windows.Forms.CheckBox
    Friend WithEvents btnExcel_ViewInput As System.Windows.Forms.Button
    Friend WithEvents lblExcelLoading As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SplSho As System.Windows.Forms.TabPage
    Friend WithEvents AccBrowse As System.Windows.Forms.TabPage
    Friend WithEvents Panel_4_1 As System.Windows.Forms.Panel
    Friend WithEvents btnUnivProfile As System.Windows.Forms.Button
    Friend WithEvents btnListUniv As System.Windows.Forms.Button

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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlProgressbar = New System.Windows.Forms.Panel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBar = New System.Windows.Forms.Label()
        Me.pnlNavigate = New System.Windows.Forms.Panel()
        Me.pnlNavButtons = New System.Windows.Forms.Panel()
        Me.lblRptType = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TxtU = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTab1_1 = New System.Windows.Forms.Label()
        Me.Panel_1_1 = New System.Windows.Forms.Panel()
        Me.chkTextFileHasFieldTitles = New System.Windows.Forms.CheckBox()
        Me.lblNumTextFields = New System.Windows.Forms.Label()
        Me.UpDown_TextFields = New System.Windows.Forms.NumericUpDown()
        Me.btnNumFldsTextOK = New System.Windows.Forms.Button()
        Me.spdTextfileFields = New FarPoint.Win.Spread.FpSpread()
        Me.spdTextfileFields_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblTab1_2 = New System.Windows.Forms.Label()
        Me.pnl_DataGridView_TextFile = New System.Windows.Forms.Panel()
        Me.DataGridView_TextFile = New System.Windows.Forms.DataGridView()
        Me.VScrollBar_Text = New System.Windows.Forms.VScrollBar()
        Me.AccU = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Tab2_1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label_2_1 = New System.Windows.Forms.Label()
        Me.Panel_2_1 = New System.Windows.Forms.Panel()
        Me.RadioButton_Tables = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Queries = New System.Windows.Forms.RadioButton()
        Me.ComboBox_Tables_Queries = New System.Windows.Forms.ComboBox()
        Me.btnBrowse_Access = New System.Windows.Forms.Button()
        Me.TableLayoutPanelTab2_2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label_2_2 = New System.Windows.Forms.Label()
        Me.Panel_2_2 = New System.Windows.Forms.Panel()
        Me.lstNumberFields = New System.Windows.Forms.ListBox()
        Me.lblNumericFields = New System.Windows.Forms.Label()
        Me.lblTotals2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanelTab2_3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAvailFields = New System.Windows.Forms.Label()
        Me.lblSelectedFields = New System.Windows.Forms.Label()
        Me.lstDescFields = New System.Windows.Forms.ListBox()
        Me.Panel_2_4 = New System.Windows.Forms.Panel()
        Me.btnSelectOne = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnDeSelectOne = New System.Windows.Forms.Button()
        Me.btnDeSelectAll = New System.Windows.Forms.Button()
        Me.lstDescFieldsSelected = New System.Windows.Forms.ListBox()
        Me.XcelU = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_3_1 = New System.Windows.Forms.Panel()
        Me.chkExcelFileHasFieldTitles = New System.Windows.Forms.CheckBox()
        Me.lblNumExcelFields = New System.Windows.Forms.Label()
        Me.UpDown_ExcelFields = New System.Windows.Forms.NumericUpDown()
        Me.btnNumFldsExcelOK = New System.Windows.Forms.Button()
        Me.chkIgnoreHiddenRows = New System.Windows.Forms.CheckBox()
        Me.btnExcel_ViewInput = New System.Windows.Forms.Button()
        Me.lblExcelLoading = New System.Windows.Forms.Label()
        Me.spdExcelFileFields = New FarPoint.Win.Spread.FpSpread()
        Me.spdExcelFileFields_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.USho = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_tab4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_4_1 = New System.Windows.Forms.Label()
        Me.lbl_4_2 = New System.Windows.Forms.Label()
        Me.lbl_4_3 = New System.Windows.Forms.Label()
        Me.Panel_4_1 = New System.Windows.Forms.Panel()
        Me.btnUnivProfile = New System.Windows.Forms.Button()
        Me.btnListUniv = New System.Windows.Forms.Button()
        Me.SParms = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab5 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpAuditUniverseBreakdown = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel_AuditUniverse = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblAuditUniverse_count = New System.Windows.Forms.Label()
        Me.lblAuditUniverse_amount = New System.Windows.Forms.Label()
        Me.lblHiDollar_count = New System.Windows.Forms.Label()
        Me.lblHiDollar_amount = New System.Windows.Forms.Label()
        Me.lblSampUniverse_count = New System.Windows.Forms.Label()
        Me.lblSampUniverse_amount = New System.Windows.Forms.Label()
        Me.grpHighDollarOptions = New System.Windows.Forms.GroupBox()
        Me.lblHiDlrOptions = New System.Windows.Forms.Label()
        Me.pnl_Auto_ReviewItems = New System.Windows.Forms.Panel()
        Me.rbtn_Auto_ReviewItems = New System.Windows.Forms.RadioButton()
        Me.txtSmpParms_Hi_ReviewItems = New System.Windows.Forms.TextBox()
        Me.pnl_Auto_SampleItems = New System.Windows.Forms.Panel()
        Me.rbtn_Auto_SampleItems = New System.Windows.Forms.RadioButton()
        Me.txtSmpParms_Hi_SampleSize = New System.Windows.Forms.TextBox()
        Me.pnl_ThresholdAmt = New System.Windows.Forms.Panel()
        Me.rbtn_ThresholdAmt = New System.Windows.Forms.RadioButton()
        Me.txtSmpParms_Hi_ThreshAmt = New System.Windows.Forms.TextBox()
        Me.pnl_ThresholdPct = New System.Windows.Forms.Panel()
        Me.rbtn_ThresholdPct = New System.Windows.Forms.RadioButton()
        Me.txtSmpParms_Hi_ThreshPct = New System.Windows.Forms.TextBox()
        Me.lblThresholdAmt = New System.Windows.Forms.Label()
        Me.lblThresholdPct = New System.Windows.Forms.Label()
        Me.btnOK_HiDollar = New System.Windows.Forms.Button()
        Me.btnSampSizer = New System.Windows.Forms.Button()
        Me.grpSamplingParameters = New System.Windows.Forms.GroupBox()
        Me.pnl_SampleSize = New System.Windows.Forms.Panel()
        Me.lblSampleSize = New System.Windows.Forms.Label()
        Me.txtSmpParms_SampSize = New System.Windows.Forms.TextBox()
        Me.pnl_NumStrata = New System.Windows.Forms.Panel()
        Me.lblNumStrata = New System.Windows.Forms.Label()
        Me.txtSmpParms_SampStrata = New System.Windows.Forms.TextBox()
        Me.pnl_RandomStart = New System.Windows.Forms.Panel()
        Me.lblRandomStart = New System.Windows.Forms.Label()
        Me.txtSmpParms_RanStart = New System.Windows.Forms.TextBox()
        Me.pnl_AmtPerUnivItem = New System.Windows.Forms.Panel()
        Me.lblAmtPerUnivItem = New System.Windows.Forms.Label()
        Me.lblSmpParms_AmtPerSampItem = New System.Windows.Forms.Label()
        Me.btnOK_SampParms = New System.Windows.Forms.Button()
        Me.btnSampSizer_2 = New System.Windows.Forms.Button()
        Me.SplSho = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnStrataProfile = New System.Windows.Forms.Button()
        Me.btnReviewItems = New System.Windows.Forms.Button()
        Me.btnListUniv_2 = New System.Windows.Forms.Button()
        Me.UnivView = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlUnivDisplayOrder = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.rbtn_OriginalOrder = New System.Windows.Forms.RadioButton()
        Me.rbtn_SortedOrder = New System.Windows.Forms.RadioButton()
        Me.rbtn_OrderAtSelection = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip_UnivShow = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView_Univ = New System.Windows.Forms.DataGridView()
        Me.VScrollBar_Univ = New System.Windows.Forms.VScrollBar()
        Me.lblUniverseNote = New System.Windows.Forms.Label()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.ToolStrip_Show = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblNote_OGenrl = New System.Windows.Forms.Label()
        Me.AccBrowse = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView_Access = New System.Windows.Forms.DataGridView()
        Me.VScrollBar_Access = New System.Windows.Forms.VScrollBar()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlProgressbar.SuspendLayout()
        Me.pnlNavigate.SuspendLayout()
        Me.pnlNavButtons.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TxtU.SuspendLayout()
        Me.TableLayoutPanel_Tab1.SuspendLayout()
        Me.Panel_1_1.SuspendLayout()
        CType(Me.UpDown_TextFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdTextfileFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdTextfileFields_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_DataGridView_TextFile.SuspendLayout()
        CType(Me.DataGridView_TextFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AccU.SuspendLayout()
        Me.TableLayoutPanel_Tab2.SuspendLayout()
        Me.TableLayoutPanel_Tab2_1.SuspendLayout()
        Me.Panel_2_1.SuspendLayout()
        Me.TableLayoutPanelTab2_2.SuspendLayout()
        Me.Panel_2_2.SuspendLayout()
        Me.TableLayoutPanelTab2_3.SuspendLayout()
        Me.Panel_2_4.SuspendLayout()
        Me.XcelU.SuspendLayout()
        Me.TableLayoutPanel_Tab3.SuspendLayout()
        Me.Panel_3_1.SuspendLayout()
        CType(Me.UpDown_ExcelFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdExcelFileFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdExcelFileFields_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.USho.SuspendLayout()
        Me.TableLayoutPanel_tab4.SuspendLayout()
        Me.Panel_4_1.SuspendLayout()
        Me.SParms.SuspendLayout()
        Me.TableLayoutPanel_Tab5.SuspendLayout()
        Me.grpAuditUniverseBreakdown.SuspendLayout()
        Me.TableLayoutPanel_AuditUniverse.SuspendLayout()
        Me.grpHighDollarOptions.SuspendLayout()
        Me.pnl_Auto_ReviewItems.SuspendLayout()
        Me.pnl_Auto_SampleItems.SuspendLayout()
        Me.pnl_ThresholdAmt.SuspendLayout()
        Me.pnl_ThresholdPct.SuspendLayout()
        Me.grpSamplingParameters.SuspendLayout()
        Me.pnl_SampleSize.SuspendLayout()
        Me.pnl_NumStrata.SuspendLayout()
        Me.pnl_RandomStart.SuspendLayout()
        Me.pnl_AmtPerUnivItem.SuspendLayout()
        Me.SplSho.SuspendLayout()
        Me.TableLayoutPanel_Tab6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.UnivView.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlUnivDisplayOrder.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip_UnivShow.SuspendLayout()
        CType(Me.DataGridView_Univ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OGenrl.SuspendLayout()
        Me.TableLayoutPanel_TabOGen.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.ToolStrip_Show.SuspendLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AccBrowse.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView_Access, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_Form
        '
        Me.TableLayoutPanel_Form.ColumnCount = 1
        Me.TableLayoutPanel_Form.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlCoverTabs, 0, 0)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlFooter, 0, 1)
        Me.TableLayoutPanel_Form.Controls.Add(Me.lblBar, 0, 2)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlNavigate, 0, 3)
        Me.TableLayoutPanel_Form.RowCount = 4
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Form.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Form.Name = "TableLayoutPanel_Form"
        '
        'pnlCoverTabs
        '
        Me.pnlCoverTabs.Controls.Add(Me.TabControl)
        Me.pnlCoverTabs.Controls.Add(Me.lblMask)
        Me.pnlCoverTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCoverTabs.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCoverTabs.Name = "pnlCoverTabs"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TxtU)
        Me.TabControl.Controls.Add(Me.AccU)
        Me.TabControl.Controls.Add(Me.XcelU)
        Me.TabControl.Controls.Add(Me.USho)
        Me.TabControl.Controls.Add(Me.SParms)
        Me.TabControl.Controls.Add(Me.SplSho)
        Me.TabControl.Controls.Add(Me.UnivView)
        Me.TabControl.Controls.Add(Me.OGenrl)
        Me.TabControl.Controls.Add(Me.AccBrowse)
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(60, 20)
        Me.TabControl.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.Name = "TabControl"
        '
        'lblMask
        '
        Me.lblMask.AutoSize = True
        Me.lblMask.Text = ""
        Me.lblMask.Visible = False
        Me.lblMask.Name = "lblMask"
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlProgressbar)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.pnlFooter.Name = "pnlFooter"
        '
        'pnlProgressbar
        '
        Me.pnlProgressbar.Controls.Add(Me.ProgressBar)
        Me.pnlProgressbar.Controls.Add(Me.Label1)
        Me.pnlProgressbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProgressbar.Size = New System.Drawing.Size(400, 17)
        Me.pnlProgressbar.Visible = False
        Me.pnlProgressbar.Name = "pnlProgressbar"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(130, 4)
        Me.ProgressBar.Size = New System.Drawing.Size(250, 12)
        Me.ProgressBar.Name = "ProgressBar"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.Text = "Generating Excel"
        Me.Label1.Name = "Label1"
        '
        'lblBar
        '
        Me.lblBar.AutoSize = True
        Me.lblBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBar.Text = ""
        Me.lblBar.Name = "lblBar"
        '
        'pnlNavigate
        '
        Me.pnlNavigate.Controls.Add(Me.pnlNavButtons)
        Me.pnlNavigate.Controls.Add(Me.btnHelp)
        Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(4, 2, 4, 1)
        Me.pnlNavigate.Name = "pnlNavigate"
        '
        'pnlNavButtons
        '
        Me.pnlNavButtons.Controls.Add(Me.lblRptType)
        Me.pnlNavButtons.Controls.Add(Me.btnCancel)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlNavButtons.Size = New System.Drawing.Size(370, 30)
        Me.pnlNavButtons.Name = "pnlNavButtons"
        '
        'lblRptType
        '
        Me.lblRptType.Location = New System.Drawing.Point(104, 4)
        Me.lblRptType.Size = New System.Drawing.Size(54, 26)
        Me.lblRptType.Text = "lblRptType"
        Me.lblRptType.Visible = False
        Me.lblRptType.Name = "lblRptType"
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Location = New System.Drawing.Point(164, 0)
        Me.btnBack.Size = New System.Drawing.Size(100, 30)
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnBack.Name = "btnBack"
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Location = New System.Drawing.Point(270, 0)
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Name = "btnNext"
        '
        'btnHelp
        '
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHelp.Location = New System.Drawing.Point(4, 2)
        Me.btnHelp.Size = New System.Drawing.Size(100, 30)
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        Me.btnHelp.Name = "btnHelp"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'TxtU
        '
        Me.TxtU.Controls.Add(Me.TableLayoutPanel_Tab1)
        Me.TxtU.Padding = New System.Windows.Forms.Padding(3)
        Me.TxtU.Tag = "Text file fields"
        Me.TxtU.Text = "TxtU"
        Me.TxtU.UseVisualStyleBackColor = True
        Me.TxtU.Name = "TxtU"
        '
        'TableLayoutPanel_Tab1
        '
        Me.TableLayoutPanel_Tab1.ColumnCount = 1
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblTab1_1, 0, 0)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Panel_1_1, 0, 1)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.spdTextfileFields, 0, 2)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblTab1_2, 0, 3)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.pnl_DataGridView_TextFile, 0, 4)
        Me.TableLayoutPanel_Tab1.RowCount = 5
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab1.Name = "TableLayoutPanel_Tab1"
        '
        'lblTab1_1
        '
        Me.lblTab1_1.AutoSize = True
        Me.lblTab1_1.MaximumSize = New System.Drawing.Size(680, 0)
        Me.lblTab1_1.Text = "The first field row is the amount to sample; the other rows are optional descriptions listed with the sample items. Click a field row, then select its columns in the records below (fixed length records) or type its start and stop columns. A use value of 0 leaves a field out."
        Me.lblTab1_1.Name = "lblTab1_1"
        '
        'Panel_1_1
        '
        Me.Panel_1_1.Controls.Add(Me.chkTextFileHasFieldTitles)
        Me.Panel_1_1.Controls.Add(Me.lblNumTextFields)
        Me.Panel_1_1.Controls.Add(Me.UpDown_TextFields)
        Me.Panel_1_1.Controls.Add(Me.btnNumFldsTextOK)
        Me.Panel_1_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_1_1.Name = "Panel_1_1"
        '
        'chkTextFileHasFieldTitles
        '
        Me.chkTextFileHasFieldTitles.AutoSize = True
        Me.chkTextFileHasFieldTitles.Location = New System.Drawing.Point(3, 6)
        Me.chkTextFileHasFieldTitles.Text = "First record holds the field titles"
        Me.chkTextFileHasFieldTitles.UseVisualStyleBackColor = True
        Me.chkTextFileHasFieldTitles.Name = "chkTextFileHasFieldTitles"
        '
        'lblNumTextFields
        '
        Me.lblNumTextFields.AutoSize = True
        Me.lblNumTextFields.Location = New System.Drawing.Point(330, 8)
        Me.lblNumTextFields.Text = "Number of fields"
        Me.lblNumTextFields.Name = "lblNumTextFields"
        '
        'UpDown_TextFields
        '
        Me.UpDown_TextFields.Location = New System.Drawing.Point(470, 5)
        Me.UpDown_TextFields.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.UpDown_TextFields.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_TextFields.Size = New System.Drawing.Size(60, 26)
        Me.UpDown_TextFields.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_TextFields.Name = "UpDown_TextFields"
        '
        'btnNumFldsTextOK
        '
        Me.btnNumFldsTextOK.Location = New System.Drawing.Point(540, 3)
        Me.btnNumFldsTextOK.Size = New System.Drawing.Size(50, 28)
        Me.btnNumFldsTextOK.Text = "OK"
        Me.btnNumFldsTextOK.UseVisualStyleBackColor = True
        Me.btnNumFldsTextOK.Visible = False
        Me.btnNumFldsTextOK.Name = "btnNumFldsTextOK"
        '
        'spdTextfileFields
        '
        Me.spdTextfileFields.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdTextfileFields_Sheet1})
        Me.spdTextfileFields.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdTextfileFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdTextfileFields.Name = "spdTextfileFields"
        '
        'spdTextfileFields_Sheet1
        '
        Me.spdTextfileFields_Sheet1.ColumnCount = 10
        Me.spdTextfileFields_Sheet1.RowCount = 0
        Me.spdTextfileFields_Sheet1.SheetName = "Sheet1"
        '
        'lblTab1_2
        '
        Me.lblTab1_2.AutoSize = True
        Me.lblTab1_2.Text = "Records of the text file (fields shaded in turn, the selected field highlighted):"
        Me.lblTab1_2.Name = "lblTab1_2"
        '
        'pnl_DataGridView_TextFile
        '
        Me.pnl_DataGridView_TextFile.Controls.Add(Me.DataGridView_TextFile)
        Me.pnl_DataGridView_TextFile.Controls.Add(Me.VScrollBar_Text)
        Me.pnl_DataGridView_TextFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_DataGridView_TextFile.Name = "pnl_DataGridView_TextFile"
        '
        'DataGridView_TextFile
        '
        Me.DataGridView_TextFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        Me.DataGridView_TextFile.AllowUserToAddRows = False
        Me.DataGridView_TextFile.AllowUserToDeleteRows = False
        Me.DataGridView_TextFile.AllowUserToResizeRows = False
        Me.DataGridView_TextFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_TextFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_TextFile.ReadOnly = True
        Me.DataGridView_TextFile.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DataGridView_TextFile.Name = "DataGridView_TextFile"
        '
        'VScrollBar_Text
        '
        Me.VScrollBar_Text.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollBar_Text.Size = New System.Drawing.Size(20, 200)
        Me.VScrollBar_Text.Name = "VScrollBar_Text"
        '
        'AccU
        '
        Me.AccU.Controls.Add(Me.TableLayoutPanel_Tab2)
        Me.AccU.Padding = New System.Windows.Forms.Padding(3)
        Me.AccU.Tag = "Access table or query fields"
        Me.AccU.Text = "AccU"
        Me.AccU.UseVisualStyleBackColor = True
        Me.AccU.Name = "AccU"
        '
        'TableLayoutPanel_Tab2
        '
        Me.TableLayoutPanel_Tab2.ColumnCount = 1
        Me.TableLayoutPanel_Tab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.TableLayoutPanel_Tab2_1, 0, 1)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.TableLayoutPanelTab2_2, 0, 2)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.TableLayoutPanelTab2_3, 0, 3)
        Me.TableLayoutPanel_Tab2.RowCount = 4
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab2.Name = "TableLayoutPanel_Tab2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.MaximumSize = New System.Drawing.Size(680, 0)
        Me.Label3.Text = "Choose a table or query, the numeric amount field to sample, and any description fields to list with the sample items."
        Me.Label3.Name = "Label3"
        '
        'TableLayoutPanel_Tab2_1
        '
        Me.TableLayoutPanel_Tab2_1.ColumnCount = 4
        Me.TableLayoutPanel_Tab2_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab2_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab2_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab2_1.Controls.Add(Me.Label_2_1, 0, 0)
        Me.TableLayoutPanel_Tab2_1.Controls.Add(Me.Panel_2_1, 1, 0)
        Me.TableLayoutPanel_Tab2_1.Controls.Add(Me.ComboBox_Tables_Queries, 2, 0)
        Me.TableLayoutPanel_Tab2_1.Controls.Add(Me.btnBrowse_Access, 3, 0)
        Me.TableLayoutPanel_Tab2_1.RowCount = 1
        Me.TableLayoutPanel_Tab2_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab2_1.Name = "TableLayoutPanel_Tab2_1"
        '
        'Label_2_1
        '
        Me.Label_2_1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_2_1.AutoSize = True
        Me.Label_2_1.Text = "Source:"
        Me.Label_2_1.Name = "Label_2_1"
        '
        'Panel_2_1
        '
        Me.Panel_2_1.Controls.Add(Me.RadioButton_Tables)
        Me.Panel_2_1.Controls.Add(Me.RadioButton_Queries)
        Me.Panel_2_1.Size = New System.Drawing.Size(210, 32)
        Me.Panel_2_1.Name = "Panel_2_1"
        '
        'RadioButton_Tables
        '
        Me.RadioButton_Tables.AutoSize = True
        Me.RadioButton_Tables.Location = New System.Drawing.Point(3, 4)
        Me.RadioButton_Tables.Text = "Tables"
        Me.RadioButton_Tables.UseVisualStyleBackColor = True
        Me.RadioButton_Tables.Name = "RadioButton_Tables"
        '
        'RadioButton_Queries
        '
        Me.RadioButton_Queries.AutoSize = True
        Me.RadioButton_Queries.Location = New System.Drawing.Point(100, 4)
        Me.RadioButton_Queries.Text = "Queries"
        Me.RadioButton_Queries.UseVisualStyleBackColor = True
        Me.RadioButton_Queries.Name = "RadioButton_Queries"
        '
        'ComboBox_Tables_Queries
        '
        Me.ComboBox_Tables_Queries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox_Tables_Queries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Tables_Queries.FormattingEnabled = True
        Me.ComboBox_Tables_Queries.Name = "ComboBox_Tables_Queries"
        '
        'btnBrowse_Access
        '
        Me.btnBrowse_Access.AutoSize = True
        Me.btnBrowse_Access.Text = "Browse data"
        Me.btnBrowse_Access.UseVisualStyleBackColor = True
        Me.btnBrowse_Access.Name = "btnBrowse_Access"
        '
        'TableLayoutPanelTab2_2
        '
        Me.TableLayoutPanelTab2_2.ColumnCount = 3
        Me.TableLayoutPanelTab2_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanelTab2_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanelTab2_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelTab2_2.Controls.Add(Me.Label_2_2, 0, 0)
        Me.TableLayoutPanelTab2_2.Controls.Add(Me.Panel_2_2, 1, 0)
        Me.TableLayoutPanelTab2_2.SetRowSpan(Me.Panel_2_2, 2)
        Me.TableLayoutPanelTab2_2.Controls.Add(Me.lblNumericFields, 2, 0)
        Me.TableLayoutPanelTab2_2.Controls.Add(Me.lblTotals2, 2, 1)
        Me.TableLayoutPanelTab2_2.RowCount = 2
        Me.TableLayoutPanelTab2_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTab2_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTab2_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTab2_2.Name = "TableLayoutPanelTab2_2"
        '
        'Label_2_2
        '
        Me.Label_2_2.AutoSize = True
        Me.Label_2_2.Text = "Amount field:"
        Me.Label_2_2.Name = "Label_2_2"
        '
        'Panel_2_2
        '
        Me.Panel_2_2.Controls.Add(Me.lstNumberFields)
        Me.Panel_2_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_2_2.Name = "Panel_2_2"
        '
        'lstNumberFields
        '
        Me.lstNumberFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstNumberFields.FormattingEnabled = True
        Me.lstNumberFields.IntegralHeight = False
        Me.lstNumberFields.Name = "lstNumberFields"
        '
        'lblNumericFields
        '
        Me.lblNumericFields.AutoSize = True
        Me.lblNumericFields.MaximumSize = New System.Drawing.Size(500, 0)
        Me.lblNumericFields.Text = "Numeric fields are listed. Double-click the list to show every field."
        Me.lblNumericFields.Name = "lblNumericFields"
        '
        'lblTotals2
        '
        Me.lblTotals2.AutoSize = True
        Me.lblTotals2.MaximumSize = New System.Drawing.Size(500, 0)
        Me.lblTotals2.Text = ""
        Me.lblTotals2.Name = "lblTotals2"
        '
        'TableLayoutPanelTab2_3
        '
        Me.TableLayoutPanelTab2_3.ColumnCount = 3
        Me.TableLayoutPanelTab2_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTab2_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanelTab2_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelTab2_3.Controls.Add(Me.lblAvailFields, 0, 0)
        Me.TableLayoutPanelTab2_3.Controls.Add(Me.lblSelectedFields, 2, 0)
        Me.TableLayoutPanelTab2_3.Controls.Add(Me.lstDescFields, 0, 1)
        Me.TableLayoutPanelTab2_3.Controls.Add(Me.Panel_2_4, 1, 1)
        Me.TableLayoutPanelTab2_3.Controls.Add(Me.lstDescFieldsSelected, 2, 1)
        Me.TableLayoutPanelTab2_3.RowCount = 2
        Me.TableLayoutPanelTab2_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanelTab2_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelTab2_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTab2_3.Name = "TableLayoutPanelTab2_3"
        '
        'lblAvailFields
        '
        Me.lblAvailFields.AutoSize = True
        Me.lblAvailFields.Text = "Available description fields"
        Me.lblAvailFields.Name = "lblAvailFields"
        '
        'lblSelectedFields
        '
        Me.lblSelectedFields.AutoSize = True
        Me.lblSelectedFields.Text = "Selected description fields"
        Me.lblSelectedFields.Name = "lblSelectedFields"
        '
        'lstDescFields
        '
        Me.lstDescFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDescFields.FormattingEnabled = True
        Me.lstDescFields.IntegralHeight = False
        Me.lstDescFields.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstDescFields.Name = "lstDescFields"
        '
        'Panel_2_4
        '
        Me.Panel_2_4.Controls.Add(Me.btnSelectOne)
        Me.Panel_2_4.Controls.Add(Me.btnSelectAll)
        Me.Panel_2_4.Controls.Add(Me.btnDeSelectOne)
        Me.Panel_2_4.Controls.Add(Me.btnDeSelectAll)
        Me.Panel_2_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_2_4.Name = "Panel_2_4"
        '
        'btnSelectOne
        '
        Me.btnSelectOne.Location = New System.Drawing.Point(10, 10)
        Me.btnSelectOne.Size = New System.Drawing.Size(100, 30)
        Me.btnSelectOne.Text = ">"
        Me.btnSelectOne.UseVisualStyleBackColor = True
        Me.btnSelectOne.Name = "btnSelectOne"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(10, 50)
        Me.btnSelectAll.Size = New System.Drawing.Size(100, 30)
        Me.btnSelectAll.Text = ">>"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        Me.btnSelectAll.Name = "btnSelectAll"
        '
        'btnDeSelectOne
        '
        Me.btnDeSelectOne.Location = New System.Drawing.Point(10, 90)
        Me.btnDeSelectOne.Size = New System.Drawing.Size(100, 30)
        Me.btnDeSelectOne.Text = "<"
        Me.btnDeSelectOne.UseVisualStyleBackColor = True
        Me.btnDeSelectOne.Name = "btnDeSelectOne"
        '
        'btnDeSelectAll
        '
        Me.btnDeSelectAll.Location = New System.Drawing.Point(10, 130)
        Me.btnDeSelectAll.Size = New System.Drawing.Size(100, 30)
        Me.btnDeSelectAll.Text = "<<"
        Me.btnDeSelectAll.UseVisualStyleBackColor = True
        Me.btnDeSelectAll.Name = "btnDeSelectAll"
        '
        'lstDescFieldsSelected
        '
        Me.lstDescFieldsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDescFieldsSelected.FormattingEnabled = True
        Me.lstDescFieldsSelected.IntegralHeight = False
        Me.lstDescFieldsSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstDescFieldsSelected.Name = "lstDescFieldsSelected"
        '
        'XcelU
        '
        Me.XcelU.Controls.Add(Me.TableLayoutPanel_Tab3)
        Me.XcelU.Padding = New System.Windows.Forms.Padding(3)
        Me.XcelU.Tag = "Excel workbook fields"
        Me.XcelU.Text = "XcelU"
        Me.XcelU.UseVisualStyleBackColor = True
        Me.XcelU.Name = "XcelU"
        '
        'TableLayoutPanel_Tab3
        '
        Me.TableLayoutPanel_Tab3.ColumnCount = 1
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Panel_3_1, 0, 1)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.lblExcelLoading, 0, 2)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.spdExcelFileFields, 0, 3)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Label17, 0, 4)
        Me.TableLayoutPanel_Tab3.RowCount = 5
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3.Name = "TableLayoutPanel_Tab3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.MaximumSize = New System.Drawing.Size(680, 0)
        Me.Label2.Text = "The first field row is the amount to sample; the other rows are optional descriptions listed with the sample items. Click a cell of a field row to mark its range in the workbook."
        Me.Label2.Name = "Label2"
        '
        'Panel_3_1
        '
        Me.Panel_3_1.Controls.Add(Me.chkExcelFileHasFieldTitles)
        Me.Panel_3_1.Controls.Add(Me.lblNumExcelFields)
        Me.Panel_3_1.Controls.Add(Me.UpDown_ExcelFields)
        Me.Panel_3_1.Controls.Add(Me.btnNumFldsExcelOK)
        Me.Panel_3_1.Controls.Add(Me.chkIgnoreHiddenRows)
        Me.Panel_3_1.Controls.Add(Me.btnExcel_ViewInput)
        Me.Panel_3_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_3_1.Name = "Panel_3_1"
        '
        'chkExcelFileHasFieldTitles
        '
        Me.chkExcelFileHasFieldTitles.AutoSize = True
        Me.chkExcelFileHasFieldTitles.Location = New System.Drawing.Point(3, 6)
        Me.chkExcelFileHasFieldTitles.Text = "First row of each range holds the field title"
        Me.chkExcelFileHasFieldTitles.UseVisualStyleBackColor = True
        Me.chkExcelFileHasFieldTitles.Name = "chkExcelFileHasFieldTitles"
        '
        'lblNumExcelFields
        '
        Me.lblNumExcelFields.AutoSize = True
        Me.lblNumExcelFields.Location = New System.Drawing.Point(3, 40)
        Me.lblNumExcelFields.Text = "Number of fields"
        Me.lblNumExcelFields.Name = "lblNumExcelFields"
        '
        'UpDown_ExcelFields
        '
        Me.UpDown_ExcelFields.Location = New System.Drawing.Point(150, 37)
        Me.UpDown_ExcelFields.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.UpDown_ExcelFields.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_ExcelFields.Size = New System.Drawing.Size(60, 26)
        Me.UpDown_ExcelFields.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_ExcelFields.Name = "UpDown_ExcelFields"
        '
        'btnNumFldsExcelOK
        '
        Me.btnNumFldsExcelOK.Location = New System.Drawing.Point(220, 35)
        Me.btnNumFldsExcelOK.Size = New System.Drawing.Size(50, 28)
        Me.btnNumFldsExcelOK.Text = "OK"
        Me.btnNumFldsExcelOK.UseVisualStyleBackColor = True
        Me.btnNumFldsExcelOK.Visible = False
        Me.btnNumFldsExcelOK.Name = "btnNumFldsExcelOK"
        '
        'chkIgnoreHiddenRows
        '
        Me.chkIgnoreHiddenRows.AutoSize = True
        Me.chkIgnoreHiddenRows.Location = New System.Drawing.Point(380, 6)
        Me.chkIgnoreHiddenRows.Text = "Ignore hidden rows"
        Me.chkIgnoreHiddenRows.UseVisualStyleBackColor = True
        Me.chkIgnoreHiddenRows.Name = "chkIgnoreHiddenRows"
        '
        'btnExcel_ViewInput
        '
        Me.btnExcel_ViewInput.AutoSize = True
        Me.btnExcel_ViewInput.Location = New System.Drawing.Point(380, 35)
        Me.btnExcel_ViewInput.Text = "View workbook"
        Me.btnExcel_ViewInput.UseVisualStyleBackColor = True
        Me.btnExcel_ViewInput.Name = "btnExcel_ViewInput"
        '
        'lblExcelLoading
        '
        Me.lblExcelLoading.AutoSize = True
        Me.lblExcelLoading.Text = "Loading the workbook ..."
        Me.lblExcelLoading.Visible = False
        Me.lblExcelLoading.Name = "lblExcelLoading"
        '
        'spdExcelFileFields
        '
        Me.spdExcelFileFields.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdExcelFileFields_Sheet1})
        Me.spdExcelFileFields.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdExcelFileFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdExcelFileFields.Name = "spdExcelFileFields"
        '
        'spdExcelFileFields_Sheet1
        '
        Me.spdExcelFileFields_Sheet1.ColumnCount = 12
        Me.spdExcelFileFields_Sheet1.RowCount = 0
        Me.spdExcelFileFields_Sheet1.SheetName = "Sheet1"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Text = "The sheet and workbook of a field are filled in when its range is marked."
        Me.Label17.Name = "Label17"
        '
        'USho
        '
        Me.USho.Controls.Add(Me.TableLayoutPanel_tab4)
        Me.USho.Padding = New System.Windows.Forms.Padding(3)
        Me.USho.Tag = "Universe summary"
        Me.USho.Text = "USho"
        Me.USho.UseVisualStyleBackColor = True
        Me.USho.Name = "USho"
        '
        'TableLayoutPanel_tab4
        '
        Me.TableLayoutPanel_tab4.ColumnCount = 1
        Me.TableLayoutPanel_tab4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab4.Controls.Add(Me.lbl_4_1, 0, 0)
        Me.TableLayoutPanel_tab4.Controls.Add(Me.lbl_4_2, 0, 1)
        Me.TableLayoutPanel_tab4.Controls.Add(Me.lbl_4_3, 0, 2)
        Me.TableLayoutPanel_tab4.Controls.Add(Me.Panel_4_1, 0, 3)
        Me.TableLayoutPanel_tab4.RowCount = 5
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_tab4.Name = "TableLayoutPanel_tab4"
        '
        'lbl_4_1
        '
        Me.lbl_4_1.AutoSize = True
        Me.lbl_4_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_4_1.Text = "Universe read from the file"
        Me.lbl_4_1.Name = "lbl_4_1"
        '
        'lbl_4_2
        '
        Me.lbl_4_2.AutoSize = True
        Me.lbl_4_2.MaximumSize = New System.Drawing.Size(680, 0)
        Me.lbl_4_2.Text = ""
        Me.lbl_4_2.Name = "lbl_4_2"
        '
        'lbl_4_3
        '
        Me.lbl_4_3.AutoSize = True
        Me.lbl_4_3.MaximumSize = New System.Drawing.Size(680, 0)
        Me.lbl_4_3.Text = "Universe Profile breaks the amounts down; List Universe shows the records. Click Next to set the high dollar stratum and the sampling parameters."
        Me.lbl_4_3.Name = "lbl_4_3"
        '
        'Panel_4_1
        '
        Me.Panel_4_1.Controls.Add(Me.btnUnivProfile)
        Me.Panel_4_1.Controls.Add(Me.btnListUniv)
        Me.Panel_4_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_4_1.Name = "Panel_4_1"
        '
        'btnUnivProfile
        '
        Me.btnUnivProfile.Location = New System.Drawing.Point(3, 8)
        Me.btnUnivProfile.Size = New System.Drawing.Size(200, 32)
        Me.btnUnivProfile.Text = "Universe Profile"
        Me.btnUnivProfile.UseVisualStyleBackColor = True
        Me.btnUnivProfile.Name = "btnUnivProfile"
        '
        'btnListUniv
        '
        Me.btnListUniv.Location = New System.Drawing.Point(215, 8)
        Me.btnListUniv.Size = New System.Drawing.Size(200, 32)
        Me.btnListUniv.Text = "List Universe"
        Me.btnListUniv.UseVisualStyleBackColor = True
        Me.btnListUniv.Name = "btnListUniv"
        '
        'SParms
        '
        Me.SParms.Controls.Add(Me.TableLayoutPanel_Tab5)
        Me.SParms.Padding = New System.Windows.Forms.Padding(3)
        Me.SParms.Tag = "High dollar stratum and sampling parameters"
        Me.SParms.Text = "SParms"
        Me.SParms.UseVisualStyleBackColor = True
        Me.SParms.Name = "SParms"
        '
        'TableLayoutPanel_Tab5
        '
        Me.TableLayoutPanel_Tab5.ColumnCount = 2
        Me.TableLayoutPanel_Tab5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Tab5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpAuditUniverseBreakdown, 0, 0)
        Me.TableLayoutPanel_Tab5.SetColumnSpan(Me.grpAuditUniverseBreakdown, 2)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpHighDollarOptions, 0, 1)
        Me.TableLayoutPanel_Tab5.Controls.Add(Me.grpSamplingParameters, 1, 1)
        Me.TableLayoutPanel_Tab5.RowCount = 2
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel_Tab5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab5.Name = "TableLayoutPanel_Tab5"
        '
        'grpAuditUniverseBreakdown
        '
        Me.grpAuditUniverseBreakdown.Controls.Add(Me.TableLayoutPanel_AuditUniverse)
        Me.grpAuditUniverseBreakdown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAuditUniverseBreakdown.Text = "Audit universe"
        Me.grpAuditUniverseBreakdown.Name = "grpAuditUniverseBreakdown"
        '
        'TableLayoutPanel_AuditUniverse
        '
        Me.TableLayoutPanel_AuditUniverse.ColumnCount = 4
        Me.TableLayoutPanel_AuditUniverse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_AuditUniverse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_AuditUniverse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel_AuditUniverse.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label6, 3, 0)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label11, 0, 2)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label12, 0, 3)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label7, 1, 1)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label8, 1, 2)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.Label9, 1, 3)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblAuditUniverse_count, 2, 1)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblAuditUniverse_amount, 3, 1)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblHiDollar_count, 2, 2)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblHiDollar_amount, 3, 2)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblSampUniverse_count, 2, 3)
        Me.TableLayoutPanel_AuditUniverse.Controls.Add(Me.lblSampUniverse_amount, 3, 3)
        Me.TableLayoutPanel_AuditUniverse.RowCount = 4
        Me.TableLayoutPanel_AuditUniverse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_AuditUniverse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_AuditUniverse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_AuditUniverse.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel_AuditUniverse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_AuditUniverse.Name = "TableLayoutPanel_AuditUniverse"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Text = ""
        Me.Label10.Name = "Label10"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Text = ""
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Items"
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Absolute amount"
        Me.Label6.Name = "Label6"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Text = "less"
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Text = "equals"
        Me.Label12.Name = "Label12"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Audit universe"
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Text = "High dollar stratum"
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Sampling universe"
        Me.Label9.Name = "Label9"
        '
        'lblAuditUniverse_count
        '
        Me.lblAuditUniverse_count.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAuditUniverse_count.AutoSize = True
        Me.lblAuditUniverse_count.Text = ""
        Me.lblAuditUniverse_count.Name = "lblAuditUniverse_count"
        '
        'lblAuditUniverse_amount
        '
        Me.lblAuditUniverse_amount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAuditUniverse_amount.AutoSize = True
        Me.lblAuditUniverse_amount.Text = ""
        Me.lblAuditUniverse_amount.Name = "lblAuditUniverse_amount"
        '
        'lblHiDollar_count
        '
        Me.lblHiDollar_count.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblHiDollar_count.AutoSize = True
        Me.lblHiDollar_count.Text = ""
        Me.lblHiDollar_count.Name = "lblHiDollar_count"
        '
        'lblHiDollar_amount
        '
        Me.lblHiDollar_amount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblHiDollar_amount.AutoSize = True
        Me.lblHiDollar_amount.Text = ""
        Me.lblHiDollar_amount.Name = "lblHiDollar_amount"
        '
        'lblSampUniverse_count
        '
        Me.lblSampUniverse_count.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSampUniverse_count.AutoSize = True
        Me.lblSampUniverse_count.Text = ""
        Me.lblSampUniverse_count.Name = "lblSampUniverse_count"
        '
        'lblSampUniverse_amount
        '
        Me.lblSampUniverse_amount.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSampUniverse_amount.AutoSize = True
        Me.lblSampUniverse_amount.Text = ""
        Me.lblSampUniverse_amount.Name = "lblSampUniverse_amount"
        '
        'grpHighDollarOptions
        '
        Me.grpHighDollarOptions.Controls.Add(Me.lblHiDlrOptions)
        Me.grpHighDollarOptions.Controls.Add(Me.pnl_Auto_ReviewItems)
        Me.grpHighDollarOptions.Controls.Add(Me.pnl_Auto_SampleItems)
        Me.grpHighDollarOptions.Controls.Add(Me.pnl_ThresholdAmt)
        Me.grpHighDollarOptions.Controls.Add(Me.pnl_ThresholdPct)
        Me.grpHighDollarOptions.Controls.Add(Me.btnOK_HiDollar)
        Me.grpHighDollarOptions.Controls.Add(Me.btnSampSizer)
        Me.grpHighDollarOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpHighDollarOptions.Text = "High dollar stratum"
        Me.grpHighDollarOptions.Name = "grpHighDollarOptions"
        '
        'lblHiDlrOptions
        '
        Me.lblHiDlrOptions.AutoSize = True
        Me.lblHiDlrOptions.Location = New System.Drawing.Point(10, 22)
        Me.lblHiDlrOptions.MaximumSize = New System.Drawing.Size(320, 0)
        Me.lblHiDlrOptions.Text = "Largest amounts, reviewed in full:"
        Me.lblHiDlrOptions.Name = "lblHiDlrOptions"
        '
        'pnl_Auto_ReviewItems
        '
        Me.pnl_Auto_ReviewItems.Controls.Add(Me.rbtn_Auto_ReviewItems)
        Me.pnl_Auto_ReviewItems.Controls.Add(Me.txtSmpParms_Hi_ReviewItems)
        Me.pnl_Auto_ReviewItems.Location = New System.Drawing.Point(8, 65)
        Me.pnl_Auto_ReviewItems.Size = New System.Drawing.Size(330, 32)
        Me.pnl_Auto_ReviewItems.Name = "pnl_Auto_ReviewItems"
        '
        'rbtn_Auto_ReviewItems
        '
        Me.rbtn_Auto_ReviewItems.AutoSize = True
        Me.rbtn_Auto_ReviewItems.Location = New System.Drawing.Point(0, 4)
        Me.rbtn_Auto_ReviewItems.Text = "Total review items"
        Me.rbtn_Auto_ReviewItems.UseVisualStyleBackColor = True
        Me.rbtn_Auto_ReviewItems.Name = "rbtn_Auto_ReviewItems"
        '
        'txtSmpParms_Hi_ReviewItems
        '
        Me.txtSmpParms_Hi_ReviewItems.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_Hi_ReviewItems.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_Hi_ReviewItems.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_Hi_ReviewItems.Name = "txtSmpParms_Hi_ReviewItems"
        '
        'pnl_Auto_SampleItems
        '
        Me.pnl_Auto_SampleItems.Controls.Add(Me.rbtn_Auto_SampleItems)
        Me.pnl_Auto_SampleItems.Controls.Add(Me.txtSmpParms_Hi_SampleSize)
        Me.pnl_Auto_SampleItems.Location = New System.Drawing.Point(8, 98)
        Me.pnl_Auto_SampleItems.Size = New System.Drawing.Size(330, 32)
        Me.pnl_Auto_SampleItems.Name = "pnl_Auto_SampleItems"
        '
        'rbtn_Auto_SampleItems
        '
        Me.rbtn_Auto_SampleItems.AutoSize = True
        Me.rbtn_Auto_SampleItems.Location = New System.Drawing.Point(0, 4)
        Me.rbtn_Auto_SampleItems.Text = "Sample items"
        Me.rbtn_Auto_SampleItems.UseVisualStyleBackColor = True
        Me.rbtn_Auto_SampleItems.Name = "rbtn_Auto_SampleItems"
        '
        'txtSmpParms_Hi_SampleSize
        '
        Me.txtSmpParms_Hi_SampleSize.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_Hi_SampleSize.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_Hi_SampleSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_Hi_SampleSize.Name = "txtSmpParms_Hi_SampleSize"
        '
        'pnl_ThresholdAmt
        '
        Me.pnl_ThresholdAmt.Controls.Add(Me.rbtn_ThresholdAmt)
        Me.pnl_ThresholdAmt.Controls.Add(Me.txtSmpParms_Hi_ThreshAmt)
        Me.pnl_ThresholdAmt.Controls.Add(Me.lblThresholdAmt)
        Me.pnl_ThresholdAmt.Location = New System.Drawing.Point(8, 131)
        Me.pnl_ThresholdAmt.Size = New System.Drawing.Size(330, 32)
        Me.pnl_ThresholdAmt.Name = "pnl_ThresholdAmt"
        '
        'rbtn_ThresholdAmt
        '
        Me.rbtn_ThresholdAmt.AutoSize = True
        Me.rbtn_ThresholdAmt.Location = New System.Drawing.Point(0, 4)
        Me.rbtn_ThresholdAmt.Text = "Threshold amount"
        Me.rbtn_ThresholdAmt.UseVisualStyleBackColor = True
        Me.rbtn_ThresholdAmt.Name = "rbtn_ThresholdAmt"
        '
        'txtSmpParms_Hi_ThreshAmt
        '
        Me.txtSmpParms_Hi_ThreshAmt.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_Hi_ThreshAmt.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_Hi_ThreshAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_Hi_ThreshAmt.Name = "txtSmpParms_Hi_ThreshAmt"
        '
        'pnl_ThresholdPct
        '
        Me.pnl_ThresholdPct.Controls.Add(Me.rbtn_ThresholdPct)
        Me.pnl_ThresholdPct.Controls.Add(Me.txtSmpParms_Hi_ThreshPct)
        Me.pnl_ThresholdPct.Controls.Add(Me.lblThresholdPct)
        Me.pnl_ThresholdPct.Location = New System.Drawing.Point(8, 164)
        Me.pnl_ThresholdPct.Size = New System.Drawing.Size(330, 32)
        Me.pnl_ThresholdPct.Name = "pnl_ThresholdPct"
        '
        'rbtn_ThresholdPct
        '
        Me.rbtn_ThresholdPct.AutoSize = True
        Me.rbtn_ThresholdPct.Location = New System.Drawing.Point(0, 4)
        Me.rbtn_ThresholdPct.Text = "Percent of amount"
        Me.rbtn_ThresholdPct.UseVisualStyleBackColor = True
        Me.rbtn_ThresholdPct.Name = "rbtn_ThresholdPct"
        '
        'txtSmpParms_Hi_ThreshPct
        '
        Me.txtSmpParms_Hi_ThreshPct.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_Hi_ThreshPct.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_Hi_ThreshPct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_Hi_ThreshPct.Name = "txtSmpParms_Hi_ThreshPct"
        '
        'lblThresholdAmt
        '
        Me.lblThresholdAmt.AutoSize = True
        Me.lblThresholdAmt.Location = New System.Drawing.Point(176, 6)
        Me.lblThresholdAmt.Text = "$"
        Me.lblThresholdAmt.Name = "lblThresholdAmt"
        '
        'lblThresholdPct
        '
        Me.lblThresholdPct.AutoSize = True
        Me.lblThresholdPct.Location = New System.Drawing.Point(302, 6)
        Me.lblThresholdPct.Text = "%"
        Me.lblThresholdPct.Name = "lblThresholdPct"
        '
        'btnOK_HiDollar
        '
        Me.btnOK_HiDollar.Location = New System.Drawing.Point(10, 205)
        Me.btnOK_HiDollar.Size = New System.Drawing.Size(90, 32)
        Me.btnOK_HiDollar.Text = "OK"
        Me.btnOK_HiDollar.UseVisualStyleBackColor = True
        Me.btnOK_HiDollar.Name = "btnOK_HiDollar"
        '
        'btnSampSizer
        '
        Me.btnSampSizer.Location = New System.Drawing.Point(110, 205)
        Me.btnSampSizer.Size = New System.Drawing.Size(140, 32)
        Me.btnSampSizer.Text = "Sample Sizer"
        Me.btnSampSizer.UseVisualStyleBackColor = True
        Me.btnSampSizer.Name = "btnSampSizer"
        '
        'grpSamplingParameters
        '
        Me.grpSamplingParameters.Controls.Add(Me.pnl_SampleSize)
        Me.grpSamplingParameters.Controls.Add(Me.pnl_NumStrata)
        Me.grpSamplingParameters.Controls.Add(Me.pnl_RandomStart)
        Me.grpSamplingParameters.Controls.Add(Me.pnl_AmtPerUnivItem)
        Me.grpSamplingParameters.Controls.Add(Me.btnOK_SampParms)
        Me.grpSamplingParameters.Controls.Add(Me.btnSampSizer_2)
        Me.grpSamplingParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSamplingParameters.Text = "Sampling parameters"
        Me.grpSamplingParameters.Name = "grpSamplingParameters"
        '
        'pnl_SampleSize
        '
        Me.pnl_SampleSize.Controls.Add(Me.lblSampleSize)
        Me.pnl_SampleSize.Controls.Add(Me.txtSmpParms_SampSize)
        Me.pnl_SampleSize.Location = New System.Drawing.Point(8, 30)
        Me.pnl_SampleSize.Size = New System.Drawing.Size(330, 32)
        Me.pnl_SampleSize.Name = "pnl_SampleSize"
        '
        'lblSampleSize
        '
        Me.lblSampleSize.AutoSize = True
        Me.lblSampleSize.Location = New System.Drawing.Point(0, 6)
        Me.lblSampleSize.Text = "Sample size"
        Me.lblSampleSize.Name = "lblSampleSize"
        '
        'txtSmpParms_SampSize
        '
        Me.txtSmpParms_SampSize.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_SampSize.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_SampSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_SampSize.Name = "txtSmpParms_SampSize"
        '
        'pnl_NumStrata
        '
        Me.pnl_NumStrata.Controls.Add(Me.lblNumStrata)
        Me.pnl_NumStrata.Controls.Add(Me.txtSmpParms_SampStrata)
        Me.pnl_NumStrata.Location = New System.Drawing.Point(8, 65)
        Me.pnl_NumStrata.Size = New System.Drawing.Size(330, 32)
        Me.pnl_NumStrata.Name = "pnl_NumStrata"
        '
        'lblNumStrata
        '
        Me.lblNumStrata.AutoSize = True
        Me.lblNumStrata.Location = New System.Drawing.Point(0, 6)
        Me.lblNumStrata.Text = "Number of strata"
        Me.lblNumStrata.Name = "lblNumStrata"
        '
        'txtSmpParms_SampStrata
        '
        Me.txtSmpParms_SampStrata.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_SampStrata.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_SampStrata.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_SampStrata.Name = "txtSmpParms_SampStrata"
        '
        'pnl_RandomStart
        '
        Me.pnl_RandomStart.Controls.Add(Me.lblRandomStart)
        Me.pnl_RandomStart.Controls.Add(Me.txtSmpParms_RanStart)
        Me.pnl_RandomStart.Location = New System.Drawing.Point(8, 100)
        Me.pnl_RandomStart.Size = New System.Drawing.Size(330, 32)
        Me.pnl_RandomStart.Name = "pnl_RandomStart"
        '
        'lblRandomStart
        '
        Me.lblRandomStart.AutoSize = True
        Me.lblRandomStart.Location = New System.Drawing.Point(0, 6)
        Me.lblRandomStart.Text = "Random start"
        Me.lblRandomStart.Name = "lblRandomStart"
        '
        'txtSmpParms_RanStart
        '
        Me.txtSmpParms_RanStart.Location = New System.Drawing.Point(190, 2)
        Me.txtSmpParms_RanStart.Size = New System.Drawing.Size(110, 26)
        Me.txtSmpParms_RanStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSmpParms_RanStart.Name = "txtSmpParms_RanStart"
        '
        'pnl_AmtPerUnivItem
        '
        Me.pnl_AmtPerUnivItem.Controls.Add(Me.lblAmtPerUnivItem)
        Me.pnl_AmtPerUnivItem.Controls.Add(Me.lblSmpParms_AmtPerSampItem)
        Me.pnl_AmtPerUnivItem.Location = New System.Drawing.Point(8, 135)
        Me.pnl_AmtPerUnivItem.Size = New System.Drawing.Size(330, 32)
        Me.pnl_AmtPerUnivItem.Name = "pnl_AmtPerUnivItem"
        '
        'lblAmtPerUnivItem
        '
        Me.lblAmtPerUnivItem.AutoSize = True
        Me.lblAmtPerUnivItem.Location = New System.Drawing.Point(0, 6)
        Me.lblAmtPerUnivItem.Text = "Amount per sample item"
        Me.lblAmtPerUnivItem.Name = "lblAmtPerUnivItem"
        '
        'lblSmpParms_AmtPerSampItem
        '
        Me.lblSmpParms_AmtPerSampItem.Location = New System.Drawing.Point(170, 3)
        Me.lblSmpParms_AmtPerSampItem.Size = New System.Drawing.Size(130, 26)
        Me.lblSmpParms_AmtPerSampItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSmpParms_AmtPerSampItem.Name = "lblSmpParms_AmtPerSampItem"
        '
        'btnOK_SampParms
        '
        Me.btnOK_SampParms.Location = New System.Drawing.Point(10, 205)
        Me.btnOK_SampParms.Size = New System.Drawing.Size(90, 32)
        Me.btnOK_SampParms.Text = "OK"
        Me.btnOK_SampParms.UseVisualStyleBackColor = True
        Me.btnOK_SampParms.Name = "btnOK_SampParms"
        '
        'btnSampSizer_2
        '
        Me.btnSampSizer_2.Location = New System.Drawing.Point(110, 205)
        Me.btnSampSizer_2.Size = New System.Drawing.Size(140, 32)
        Me.btnSampSizer_2.Text = "Sample Sizer"
        Me.btnSampSizer_2.UseVisualStyleBackColor = True
        Me.btnSampSizer_2.Name = "btnSampSizer_2"
        '
        'SplSho
        '
        Me.SplSho.Controls.Add(Me.TableLayoutPanel_Tab6)
        Me.SplSho.Padding = New System.Windows.Forms.Padding(3)
        Me.SplSho.Tag = "Sample selected"
        Me.SplSho.Text = "SplSho"
        Me.SplSho.UseVisualStyleBackColor = True
        Me.SplSho.Name = "SplSho"
        '
        'TableLayoutPanel_Tab6
        '
        Me.TableLayoutPanel_Tab6.ColumnCount = 1
        Me.TableLayoutPanel_Tab6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.Label15, 0, 1)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.Label16, 0, 2)
        Me.TableLayoutPanel_Tab6.Controls.Add(Me.Panel4, 0, 3)
        Me.TableLayoutPanel_Tab6.RowCount = 5
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel_Tab6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab6.Name = "TableLayoutPanel_Tab6"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label14.Text = "The sample has been selected"
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.MaximumSize = New System.Drawing.Size(680, 0)
        Me.Label15.Text = "The items to review are the high dollar items and the sample items. Save the selection (File, Save) to evaluate it later."
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.MaximumSize = New System.Drawing.Size(680, 0)
        Me.Label16.Text = "Strata Profile shows the strata, Items Selected lists the items to review, and List Universe shows the records in selection order."
        Me.Label16.Name = "Label16"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnStrataProfile)
        Me.Panel4.Controls.Add(Me.btnReviewItems)
        Me.Panel4.Controls.Add(Me.btnListUniv_2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Name = "Panel4"
        '
        'btnStrataProfile
        '
        Me.btnStrataProfile.Location = New System.Drawing.Point(3, 8)
        Me.btnStrataProfile.Size = New System.Drawing.Size(200, 32)
        Me.btnStrataProfile.Text = "Strata Profile"
        Me.btnStrataProfile.UseVisualStyleBackColor = True
        Me.btnStrataProfile.Name = "btnStrataProfile"
        '
        'btnReviewItems
        '
        Me.btnReviewItems.Location = New System.Drawing.Point(215, 8)
        Me.btnReviewItems.Size = New System.Drawing.Size(200, 32)
        Me.btnReviewItems.Text = "Items Selected"
        Me.btnReviewItems.UseVisualStyleBackColor = True
        Me.btnReviewItems.Name = "btnReviewItems"
        '
        'btnListUniv_2
        '
        Me.btnListUniv_2.Location = New System.Drawing.Point(427, 8)
        Me.btnListUniv_2.Size = New System.Drawing.Size(200, 32)
        Me.btnListUniv_2.Text = "List Universe"
        Me.btnListUniv_2.UseVisualStyleBackColor = True
        Me.btnListUniv_2.Name = "btnListUniv_2"
        '
        'UnivView
        '
        Me.UnivView.Controls.Add(Me.TableLayoutPanel3)
        Me.UnivView.Padding = New System.Windows.Forms.Padding(3)
        Me.UnivView.Tag = "Universe listing"
        Me.UnivView.Text = "UnivView"
        Me.UnivView.UseVisualStyleBackColor = True
        Me.UnivView.Name = "UnivView"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.pnlUnivDisplayOrder, 0, 0)
        Me.TableLayoutPanel3.SetColumnSpan(Me.pnlUnivDisplayOrder, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.DataGridView_Univ, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.VScrollBar_Univ, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblUniverseNote, 0, 2)
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'pnlUnivDisplayOrder
        '
        Me.pnlUnivDisplayOrder.Controls.Add(Me.Label13)
        Me.pnlUnivDisplayOrder.Controls.Add(Me.rbtn_OriginalOrder)
        Me.pnlUnivDisplayOrder.Controls.Add(Me.rbtn_SortedOrder)
        Me.pnlUnivDisplayOrder.Controls.Add(Me.rbtn_OrderAtSelection)
        Me.pnlUnivDisplayOrder.Controls.Add(Me.Panel1)
        Me.pnlUnivDisplayOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUnivDisplayOrder.Name = "pnlUnivDisplayOrder"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 10)
        Me.Label13.Text = "Order:"
        Me.Label13.Name = "Label13"
        '
        'rbtn_OriginalOrder
        '
        Me.rbtn_OriginalOrder.AutoSize = True
        Me.rbtn_OriginalOrder.Location = New System.Drawing.Point(70, 8)
        Me.rbtn_OriginalOrder.Text = "Original"
        Me.rbtn_OriginalOrder.UseVisualStyleBackColor = True
        Me.rbtn_OriginalOrder.Name = "rbtn_OriginalOrder"
        '
        'rbtn_SortedOrder
        '
        Me.rbtn_SortedOrder.AutoSize = True
        Me.rbtn_SortedOrder.Location = New System.Drawing.Point(170, 8)
        Me.rbtn_SortedOrder.Text = "Sorted (absolute)"
        Me.rbtn_SortedOrder.UseVisualStyleBackColor = True
        Me.rbtn_SortedOrder.Name = "rbtn_SortedOrder"
        '
        'rbtn_OrderAtSelection
        '
        Me.rbtn_OrderAtSelection.AutoSize = True
        Me.rbtn_OrderAtSelection.Location = New System.Drawing.Point(350, 8)
        Me.rbtn_OrderAtSelection.Text = "At selection"
        Me.rbtn_OrderAtSelection.UseVisualStyleBackColor = True
        Me.rbtn_OrderAtSelection.Name = "rbtn_OrderAtSelection"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolStrip_UnivShow)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Size = New System.Drawing.Size(130, 36)
        Me.Panel1.Name = "Panel1"
        '
        'ToolStrip_UnivShow
        '
        Me.ToolStrip_UnivShow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStrip_UnivShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip_UnivShow.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_UnivShow.Name = "ToolStrip_UnivShow"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Text = "Print"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Text = "Excel"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'DataGridView_Univ
        '
        Me.DataGridView_Univ.AllowUserToAddRows = False
        Me.DataGridView_Univ.AllowUserToDeleteRows = False
        Me.DataGridView_Univ.AllowUserToResizeRows = False
        Me.DataGridView_Univ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Univ.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView_Univ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Univ.ReadOnly = True
        Me.DataGridView_Univ.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DataGridView_Univ.Name = "DataGridView_Univ"
        '
        'VScrollBar_Univ
        '
        Me.VScrollBar_Univ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VScrollBar_Univ.Name = "VScrollBar_Univ"
        '
        'lblUniverseNote
        '
        Me.lblUniverseNote.AutoSize = True
        Me.lblUniverseNote.Text = "Items in bold are to be reviewed."
        Me.lblUniverseNote.Visible = False
        Me.lblUniverseNote.Name = "lblUniverseNote"
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Padding = New System.Windows.Forms.Padding(3)
        Me.OGenrl.Tag = ""
        Me.OGenrl.Text = "OGenrl"
        Me.OGenrl.UseVisualStyleBackColor = True
        Me.OGenrl.Name = "OGenrl"
        '
        'TableLayoutPanel_TabOGen
        '
        Me.TableLayoutPanel_TabOGen.ColumnCount = 2
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.lbl_spdShow, 0, 0)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Panel13, 1, 0)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.spdShow, 0, 1)
        Me.TableLayoutPanel_TabOGen.SetColumnSpan(Me.spdShow, 2)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.lblNote_OGenrl, 0, 2)
        Me.TableLayoutPanel_TabOGen.RowCount = 3
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel_TabOGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabOGen.Name = "TableLayoutPanel_TabOGen"
        '
        'lbl_spdShow
        '
        Me.lbl_spdShow.AutoSize = True
        Me.lbl_spdShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_spdShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_spdShow.Text = "lbl_spdShow"
        Me.lbl_spdShow.Name = "lbl_spdShow"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Size = New System.Drawing.Size(240, 34)
        Me.Panel13.Name = "Panel13"
        '
        'ToolStrip_Show
        '
        Me.ToolStrip_Show.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Show_PrtPvw, Me.Tool_Show_Prt, Me.Tool_Show_ToXL, Me.Tool_Show_Close})
        Me.ToolStrip_Show.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip_Show.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Show.Name = "ToolStrip_Show"
        '
        'Tool_Show_PrtPvw
        '
        Me.Tool_Show_PrtPvw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool_Show_PrtPvw.Text = "Preview"
        Me.Tool_Show_PrtPvw.ToolTipText = "Print Preview"
        Me.Tool_Show_PrtPvw.Name = "Tool_Show_PrtPvw"
        '
        'Tool_Show_Prt
        '
        Me.Tool_Show_Prt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool_Show_Prt.Text = "Print"
        Me.Tool_Show_Prt.ToolTipText = "Print"
        Me.Tool_Show_Prt.Name = "Tool_Show_Prt"
        '
        'Tool_Show_ToXL
        '
        Me.Tool_Show_ToXL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool_Show_ToXL.Text = "Excel"
        Me.Tool_Show_ToXL.ToolTipText = "Send to Excel"
        Me.Tool_Show_ToXL.Name = "Tool_Show_ToXL"
        '
        'Tool_Show_Close
        '
        Me.Tool_Show_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tool_Show_Close.Text = "Back"
        Me.Tool_Show_Close.ToolTipText = "Back"
        Me.Tool_Show_Close.Name = "Tool_Show_Close"
        '
        'spdShow
        '
        Me.spdShow.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdShow_Sheet1})
        Me.spdShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdShow.Name = "spdShow"
        '
        'spdShow_Sheet1
        '
        Me.spdShow_Sheet1.ColumnCount = 1
        Me.spdShow_Sheet1.RowCount = 0
        Me.spdShow_Sheet1.SheetName = "Sheet1"
        '
        'lblNote_OGenrl
        '
        Me.lblNote_OGenrl.AutoSize = True
        Me.lblNote_OGenrl.Text = ""
        Me.lblNote_OGenrl.Name = "lblNote_OGenrl"
        '
        'AccBrowse
        '
        Me.AccBrowse.Controls.Add(Me.TableLayoutPanel2)
        Me.AccBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.AccBrowse.Tag = "Browse Access data"
        Me.AccBrowse.Text = "AccBrowse"
        Me.AccBrowse.UseVisualStyleBackColor = True
        Me.AccBrowse.Name = "AccBrowse"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView_Access, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.VScrollBar_Access, 1, 0)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'DataGridView_Access
        '
        Me.DataGridView_Access.AllowUserToAddRows = False
        Me.DataGridView_Access.AllowUserToDeleteRows = False
        Me.DataGridView_Access.AllowUserToResizeRows = False
        Me.DataGridView_Access.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Access.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView_Access.ReadOnly = True
        Me.DataGridView_Access.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DataGridView_Access.Name = "DataGridView_Access"
        '
        'VScrollBar_Access
        '
        Me.VScrollBar_Access.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VScrollBar_Access.Name = "VScrollBar_Access"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SampleSelector_Amounts_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(706, 546)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Name = "SampleSelector_Amounts_form"
        Me.ShowIcon = False
        Me.Text = "Sample Selection"
        CType(Me.DataGridView_Access, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.AccBrowse.ResumeLayout(False)
        Me.AccBrowse.PerformLayout()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.ToolStrip_Show.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        Me.OGenrl.ResumeLayout(False)
        Me.OGenrl.PerformLayout()
        CType(Me.DataGridView_Univ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_UnivShow.ResumeLayout(False)
        Me.ToolStrip_UnivShow.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlUnivDisplayOrder.ResumeLayout(False)
        Me.pnlUnivDisplayOrder.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.UnivView.ResumeLayout(False)
        Me.UnivView.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TableLayoutPanel_Tab6.ResumeLayout(False)
        Me.TableLayoutPanel_Tab6.PerformLayout()
        Me.SplSho.ResumeLayout(False)
        Me.SplSho.PerformLayout()
        Me.pnl_AmtPerUnivItem.ResumeLayout(False)
        Me.pnl_AmtPerUnivItem.PerformLayout()
        Me.pnl_RandomStart.ResumeLayout(False)
        Me.pnl_RandomStart.PerformLayout()
        Me.pnl_NumStrata.ResumeLayout(False)
        Me.pnl_NumStrata.PerformLayout()
        Me.pnl_SampleSize.ResumeLayout(False)
        Me.pnl_SampleSize.PerformLayout()
        Me.grpSamplingParameters.ResumeLayout(False)
        Me.grpSamplingParameters.PerformLayout()
        Me.pnl_ThresholdPct.ResumeLayout(False)
        Me.pnl_ThresholdPct.PerformLayout()
        Me.pnl_ThresholdAmt.ResumeLayout(False)
        Me.pnl_ThresholdAmt.PerformLayout()
        Me.pnl_Auto_SampleItems.ResumeLayout(False)
        Me.pnl_Auto_SampleItems.PerformLayout()
        Me.pnl_Auto_ReviewItems.ResumeLayout(False)
        Me.pnl_Auto_ReviewItems.PerformLayout()
        Me.grpHighDollarOptions.ResumeLayout(False)
        Me.grpHighDollarOptions.PerformLayout()
        Me.TableLayoutPanel_AuditUniverse.ResumeLayout(False)
        Me.TableLayoutPanel_AuditUniverse.PerformLayout()
        Me.grpAuditUniverseBreakdown.ResumeLayout(False)
        Me.grpAuditUniverseBreakdown.PerformLayout()
        Me.TableLayoutPanel_Tab5.ResumeLayout(False)
        Me.TableLayoutPanel_Tab5.PerformLayout()
        Me.SParms.ResumeLayout(False)
        Me.SParms.PerformLayout()
        Me.Panel_4_1.ResumeLayout(False)
        Me.Panel_4_1.PerformLayout()
        Me.TableLayoutPanel_tab4.ResumeLayout(False)
        Me.TableLayoutPanel_tab4.PerformLayout()
        Me.USho.ResumeLayout(False)
        Me.USho.PerformLayout()
        CType(Me.spdExcelFileFields_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdExcelFileFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDown_ExcelFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_3_1.ResumeLayout(False)
        Me.Panel_3_1.PerformLayout()
        Me.TableLayoutPanel_Tab3.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.PerformLayout()
        Me.XcelU.ResumeLayout(False)
        Me.XcelU.PerformLayout()
        Me.Panel_2_4.ResumeLayout(False)
        Me.Panel_2_4.PerformLayout()
        Me.TableLayoutPanelTab2_3.ResumeLayout(False)
        Me.TableLayoutPanelTab2_3.PerformLayout()
        Me.Panel_2_2.ResumeLayout(False)
        Me.Panel_2_2.PerformLayout()
        Me.TableLayoutPanelTab2_2.ResumeLayout(False)
        Me.TableLayoutPanelTab2_2.PerformLayout()
        Me.Panel_2_1.ResumeLayout(False)
        Me.Panel_2_1.PerformLayout()
        Me.TableLayoutPanel_Tab2_1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2_1.PerformLayout()
        Me.TableLayoutPanel_Tab2.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2.PerformLayout()
        Me.AccU.ResumeLayout(False)
        Me.AccU.PerformLayout()
        CType(Me.DataGridView_TextFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_DataGridView_TextFile.ResumeLayout(False)
        Me.pnl_DataGridView_TextFile.PerformLayout()
        CType(Me.spdTextfileFields_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdTextfileFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDown_TextFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_1_1.ResumeLayout(False)
        Me.Panel_1_1.PerformLayout()
        Me.TableLayoutPanel_Tab1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.PerformLayout()
        Me.TxtU.ResumeLayout(False)
        Me.TxtU.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.pnlNavButtons.PerformLayout()
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlNavigate.PerformLayout()
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.pnlCoverTabs.PerformLayout()
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.TableLayoutPanel_Form.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
