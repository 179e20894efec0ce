Partial Class ImpCrv_form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim RegressionInput As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RegressionInput")
        Dim CurrencyCellType1 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim RegressionInputColHeaders As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RegressionInputColHeaders")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CurrencyCellType2 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType3 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType4 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType5 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType6 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImpCrv_form))
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim BevelBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder2 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder1 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder1, BevelBorder2)
        Dim BevelBorder3 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder4 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder2 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder3, BevelBorder4)
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim BevelBorder5 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder6 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder3 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder5, BevelBorder6)
        Dim BevelBorder7 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder8 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder4 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder7, BevelBorder8)
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage_Data = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab2 = New System.Windows.Forms.TableLayoutPanel()
        Me.spdData = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenuSpread = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Cut_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Copy_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Paste_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Delete_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Undo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Redo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteRows_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertRows_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.spdData_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblEdit_1 = New System.Windows.Forms.Label()
        Me.lblEdit_2 = New System.Windows.Forms.Label()
        Me.TabPage_Results = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnGraphData_0 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlChechBoxes = New System.Windows.Forms.Panel()
        Me.optCrvtype_DC = New System.Windows.Forms.RadioButton()
        Me.optCrvtype_FLE = New System.Windows.Forms.RadioButton()
        Me.optCrvtype_PB = New System.Windows.Forms.RadioButton()
        Me.optCrvtype_RI = New System.Windows.Forms.RadioButton()
        Me.optCrvtype_CA = New System.Windows.Forms.RadioButton()
        Me.optCrvtype_UT = New System.Windows.Forms.RadioButton()
        Me.lblTab3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnProj = New System.Windows.Forms.Button()
        Me.btnShowPctDiff = New System.Windows.Forms.Button()
        Me.btnShowRegrResults = New System.Windows.Forms.Button()
        Me.btnShowGraph = New System.Windows.Forms.Button()
        Me.TabPage_Specs = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_UnitsPreceding = New System.Windows.Forms.Label()
        Me.Panel_1_1 = New System.Windows.Forms.Panel()
        Me.btnGraphData_1 = New System.Windows.Forms.Button()
        Me.grpbx_UnitPreceding = New System.Windows.Forms.GroupBox()
        Me.pnl_LotsBeforeAfter = New System.Windows.Forms.Panel()
        Me.lblBrkPnt_2 = New System.Windows.Forms.Label()
        Me.lblBrkPnt_4 = New System.Windows.Forms.Label()
        Me.lblBrkPnt_3 = New System.Windows.Forms.Label()
        Me.lblBrkPnt_1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridView_Lots = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblBrkPnt_5 = New System.Windows.Forms.Label()
        Me.txtBrkPnt = New System.Windows.Forms.TextBox()
        Me.pnl_DesignChangeSpecs = New System.Windows.Forms.Panel()
        Me.lbl_DesignChangeDetails = New System.Windows.Forms.Label()
        Me.grpbx_DesignChangeDetails = New System.Windows.Forms.GroupBox()
        Me.pnlAddedHours = New System.Windows.Forms.Panel()
        Me.lblWorkPct_added = New System.Windows.Forms.Label()
        Me.lblWork_added = New System.Windows.Forms.Label()
        Me.txtWork_added = New System.Windows.Forms.TextBox()
        Me.pnlUnChgdHours = New System.Windows.Forms.Panel()
        Me.lblWork_unchg = New System.Windows.Forms.Label()
        Me.lblWorkPct_unchg = New System.Windows.Forms.Label()
        Me.txtWork_unchg = New System.Windows.Forms.TextBox()
        Me.chkDeletedWork = New System.Windows.Forms.CheckBox()
        Me.pnlOrigHours = New System.Windows.Forms.Panel()
        Me.txtWork_orig = New System.Windows.Forms.TextBox()
        Me.lblWork_orig = New System.Windows.Forms.Label()
        Me.Label_line_2 = New System.Windows.Forms.Label()
        Me.Label_pct = New System.Windows.Forms.Label()
        Me.lblWork_stdhrs = New System.Windows.Forms.Label()
        Me.Label_line_1 = New System.Windows.Forms.Label()
        Me.pnlDeletedWork = New System.Windows.Forms.Panel()
        Me.btnSpecifyUnChgdWork = New System.Windows.Forms.RadioButton()
        Me.btnComputeUnChgdWork = New System.Windows.Forms.RadioButton()
        Me.pnlAddedWork = New System.Windows.Forms.Panel()
        Me.btnComputeAddedWork = New System.Windows.Forms.RadioButton()
        Me.btnSpecifyAddedWork = New System.Windows.Forms.RadioButton()
        Me.chkOwnSlope_AddedWork = New System.Windows.Forms.CheckBox()
        Me.chkAddedWork = New System.Windows.Forms.CheckBox()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblNote_OGenrl = New System.Windows.Forms.Label()
        Me.ToolStrip_Show = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.OProj = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOPrj = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ToolStrip_Proj = New System.Windows.Forms.ToolStrip()
        Me.Tool_Proj_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Proj_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Proj_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Proj_Close = New System.Windows.Forms.ToolStripButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnGraph_Proj = New System.Windows.Forms.Button()
        Me.btnSaveForGraph = New System.Windows.Forms.Button()
        Me.btnViewSaves = New System.Windows.Forms.Button()
        Me.spdShow_Proj = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Proj_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lbl_spdShow_Proj = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.pnlDecPnts = New System.Windows.Forms.Panel()
        Me.lblDec_Hours = New System.Windows.Forms.Label()
        Me.cmbxDec_Hours = New System.Windows.Forms.ComboBox()
        Me.lblDec_Lots = New System.Windows.Forms.Label()
        Me.cmbxDec_Lots = New System.Windows.Forms.ComboBox()
        Me.lblDecPlaces = New System.Windows.Forms.Label()
        Me.optCumAvgTheory = New System.Windows.Forms.RadioButton()
        Me.optUnitTheory = New System.Windows.Forms.RadioButton()
        Me.chkKtrProj = New System.Windows.Forms.CheckBox()
        Me.OGraph = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabGrf = New System.Windows.Forms.TableLayoutPanel()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ToolStrip_Graph = New System.Windows.Forms.ToolStrip()
        Me.Tool_Graph_ToClipboard = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Graph_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Graph_Close = New System.Windows.Forms.ToolStripButton()
        Me.Panel1a = New System.Windows.Forms.Panel()
        Me.cmdReset_1 = New System.Windows.Forms.Button()
        Me.cmdReset_0 = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.pnlFooter = New System.Windows.Forms.Panel()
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
        Me.lblBar = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage_Data.SuspendLayout()
        Me.TableLayoutPanel_Tab2.SuspendLayout()
        CType(Me.spdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSpread.SuspendLayout()
        CType(Me.spdData_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Results.SuspendLayout()
        Me.TableLayoutPanel_Tab3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlChechBoxes.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.TabPage_Specs.SuspendLayout()
        Me.TableLayoutPanel_Tab1.SuspendLayout()
        Me.Panel_1_1.SuspendLayout()
        Me.grpbx_UnitPreceding.SuspendLayout()
        Me.pnl_LotsBeforeAfter.SuspendLayout()
        CType(Me.DataGridView_Lots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_DesignChangeSpecs.SuspendLayout()
        Me.grpbx_DesignChangeDetails.SuspendLayout()
        Me.pnlAddedHours.SuspendLayout()
        Me.pnlUnChgdHours.SuspendLayout()
        Me.pnlOrigHours.SuspendLayout()
        Me.pnlDeletedWork.SuspendLayout()
        Me.pnlAddedWork.SuspendLayout()
        Me.OGenrl.SuspendLayout()
        Me.TableLayoutPanel_TabOGen.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.ToolStrip_Show.SuspendLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OProj.SuspendLayout()
        Me.TableLayoutPanel_TabOPrj.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip_Proj.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.spdShow_Proj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Proj_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.pnlDecPnts.SuspendLayout()
        Me.OGraph.SuspendLayout()
        Me.TableLayoutPanel_TabGrf.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip_Graph.SuspendLayout()
        Me.Panel1a.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlProgressbar.SuspendLayout()
        Me.pnlNavigate.SuspendLayout()
        Me.pnlNavButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnhancedRowHeaderRenderer1
        '
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer2
        '
        EnhancedRowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer2.Name = "EnhancedRowHeaderRenderer2"
        EnhancedRowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer3
        '
        EnhancedRowHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer3.Name = "EnhancedRowHeaderRenderer3"
        EnhancedRowHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer3.TextRotationAngle = 0.0R
        '
        'TableLayoutPanel_Form
        '
        Me.TableLayoutPanel_Form.ColumnCount = 1
        Me.TableLayoutPanel_Form.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlCoverTabs, 0, 0)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlFooter, 0, 1)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlNavigate, 0, 3)
        Me.TableLayoutPanel_Form.Controls.Add(Me.lblBar, 0, 2)
        Me.TableLayoutPanel_Form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Form.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Form.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Form.Name = "TableLayoutPanel_Form"
        Me.TableLayoutPanel_Form.RowCount = 4
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Form.Size = New System.Drawing.Size(646, 536)
        Me.TableLayoutPanel_Form.TabIndex = 8
        '
        'pnlCoverTabs
        '
        Me.pnlCoverTabs.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCoverTabs.Controls.Add(Me.lblMask)
        Me.pnlCoverTabs.Controls.Add(Me.TabControl)
        Me.pnlCoverTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCoverTabs.Location = New System.Drawing.Point(4, 4)
        Me.pnlCoverTabs.Margin = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.pnlCoverTabs.Name = "pnlCoverTabs"
        Me.pnlCoverTabs.Size = New System.Drawing.Size(638, 474)
        Me.pnlCoverTabs.TabIndex = 11
        '
        'lblMask
        '
        Me.lblMask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMask.Location = New System.Drawing.Point(0, 0)
        Me.lblMask.Name = "lblMask"
        Me.lblMask.Size = New System.Drawing.Size(638, 1)
        Me.lblMask.TabIndex = 11
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl.Controls.Add(Me.TabPage_Data)
        Me.TabControl.Controls.Add(Me.TabPage_Results)
        Me.TabControl.Controls.Add(Me.TabPage_Specs)
        Me.TabControl.Controls.Add(Me.OGenrl)
        Me.TabControl.Controls.Add(Me.OProj)
        Me.TabControl.Controls.Add(Me.OGraph)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(60, 20)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(638, 474)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.TabIndex = 10
        '
        'TabPage_Data
        '
        Me.TabPage_Data.Controls.Add(Me.TableLayoutPanel_Tab2)
        Me.TabPage_Data.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_Data.Name = "TabPage_Data"
        Me.TabPage_Data.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Data.Size = New System.Drawing.Size(630, 446)
        Me.TabPage_Data.TabIndex = 2
        Me.TabPage_Data.Tag = "Data entry and edit"
        Me.TabPage_Data.Text = "Data"
        Me.TabPage_Data.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab2
        '
        Me.TableLayoutPanel_Tab2.ColumnCount = 1
        Me.TableLayoutPanel_Tab2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.spdData, 0, 3)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.lblEdit_1, 0, 0)
        Me.TableLayoutPanel_Tab2.Controls.Add(Me.lblEdit_2, 0, 1)
        Me.TableLayoutPanel_Tab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Tab2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Tab2.Name = "TableLayoutPanel_Tab2"
        Me.TableLayoutPanel_Tab2.RowCount = 4
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab2.Size = New System.Drawing.Size(624, 440)
        Me.TableLayoutPanel_Tab2.TabIndex = 0
        '
        'spdData
        '
        Me.spdData.AccessibleDescription = "spdData, Sheet1, Row 0, Column 0, "
        Me.spdData.ContextMenuStrip = Me.ContextMenuSpread
        Me.spdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdData.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdData.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdData.HorizontalScrollBar.Name = ""
        Me.spdData.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdData.HorizontalScrollBar.TabIndex = 8
        Me.spdData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdData.Location = New System.Drawing.Point(3, 63)
        Me.spdData.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.spdData.Name = "spdData"
        RegressionInput.BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType1.DecimalPlaces = 6
        CurrencyCellType1.EnableSubEditor = False
        CurrencyCellType1.FixedPoint = False
        CurrencyCellType1.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType1.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType1.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType1.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType1.Separator = ","
        CurrencyCellType1.ShowCurrencySymbol = False
        CurrencyCellType1.ShowSeparator = True
        RegressionInput.CellType = CurrencyCellType1
        RegressionInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RegressionInput.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        RegressionInput.NoteIndicatorColor = System.Drawing.Color.Red
        RegressionInput.Renderer = CurrencyCellType1
        RegressionInput.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        RegressionInputColHeaders.BackColor = System.Drawing.Color.NavajoWhite
        TextCellType1.EnableSubEditor = False
        TextCellType1.Multiline = True
        TextCellType1.WordWrap = True
        RegressionInputColHeaders.CellType = TextCellType1
        RegressionInputColHeaders.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RegressionInputColHeaders.NoteIndicatorColor = System.Drawing.Color.Red
        RegressionInputColHeaders.Renderer = TextCellType1
        RegressionInputColHeaders.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdData.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {RegressionInput, RegressionInputColHeaders})
        Me.spdData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdData_Sheet1})
        Me.spdData.Size = New System.Drawing.Size(618, 377)
        Me.spdData.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdData.TabIndex = 1
        Me.spdData.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdData.VerticalScrollBar.Name = ""
        Me.spdData.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdData.VerticalScrollBar.TabIndex = 9
        Me.spdData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdData.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'ContextMenuSpread
        '
        Me.ContextMenuSpread.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuSpread.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Cut_ToolStripMenuItem, Me.Copy_ToolStripMenuItem, Me.Paste_ToolStripMenuItem, Me.Delete_ToolStripMenuItem, Me.ToolStripSeparator2, Me.Undo_ToolStripMenuItem, Me.Redo_ToolStripMenuItem, Me.ToolStripSeparator1, Me.DeleteRows_ToolStripMenuItem, Me.InsertRows_ToolStripMenuItem})
        Me.ContextMenuSpread.Name = "ContextMenuStrip1"
        Me.ContextMenuSpread.Size = New System.Drawing.Size(159, 192)
        '
        'Cut_ToolStripMenuItem
        '
        Me.Cut_ToolStripMenuItem.Name = "Cut_ToolStripMenuItem"
        Me.Cut_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Cut_ToolStripMenuItem.Text = "Cut          Ctrl-X"
        '
        'Copy_ToolStripMenuItem
        '
        Me.Copy_ToolStripMenuItem.Name = "Copy_ToolStripMenuItem"
        Me.Copy_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Copy_ToolStripMenuItem.Text = "Copy        Ctrl-C"
        '
        'Paste_ToolStripMenuItem
        '
        Me.Paste_ToolStripMenuItem.Name = "Paste_ToolStripMenuItem"
        Me.Paste_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Paste_ToolStripMenuItem.Text = "Paste       Ctrl-V"
        '
        'Delete_ToolStripMenuItem
        '
        Me.Delete_ToolStripMenuItem.Name = "Delete_ToolStripMenuItem"
        Me.Delete_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Delete_ToolStripMenuItem.Text = "Delete      Del"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(155, 6)
        '
        'Undo_ToolStripMenuItem
        '
        Me.Undo_ToolStripMenuItem.Name = "Undo_ToolStripMenuItem"
        Me.Undo_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Undo_ToolStripMenuItem.Text = "Undo        Ctrl-Z"
        '
        'Redo_ToolStripMenuItem
        '
        Me.Redo_ToolStripMenuItem.Name = "Redo_ToolStripMenuItem"
        Me.Redo_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Redo_ToolStripMenuItem.Text = "Redo        Ctrl-Y"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'DeleteRows_ToolStripMenuItem
        '
        Me.DeleteRows_ToolStripMenuItem.Name = "DeleteRows_ToolStripMenuItem"
        Me.DeleteRows_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DeleteRows_ToolStripMenuItem.Text = "Delete Row(s)"
        '
        'InsertRows_ToolStripMenuItem
        '
        Me.InsertRows_ToolStripMenuItem.Name = "InsertRows_ToolStripMenuItem"
        Me.InsertRows_ToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.InsertRows_ToolStripMenuItem.Text = "Insert Row(s)"
        '
        'spdData_Sheet1
        '
        Me.spdData_Sheet1.Reset()
        Me.spdData_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.spdData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdData_Sheet1.ColumnCount = 5
        Me.spdData_Sheet1.RowCount = 3
        Me.spdData_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.spdData_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.spdData_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.spdData_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Units Preceding Lot"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Lot End"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Units in Lot"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Hours/Unit for Lot"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Time Periods for Lot"
        Me.spdData_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.ColumnHeader.Rows.Get(0).Height = 63.0!
        Me.spdData_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType2.DecimalPlaces = 6
        CurrencyCellType2.EnableSubEditor = False
        CurrencyCellType2.FixedPoint = False
        CurrencyCellType2.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType2.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType2.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType2.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType2.Separator = ","
        CurrencyCellType2.ShowCurrencySymbol = False
        CurrencyCellType2.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(0).CellType = CurrencyCellType2
        Me.spdData_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(0).Label = "Units Preceding Lot"
        Me.spdData_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(0).Width = 102.0!
        Me.spdData_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType3.DecimalPlaces = 6
        CurrencyCellType3.EnableSubEditor = False
        CurrencyCellType3.FixedPoint = False
        CurrencyCellType3.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType3.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType3.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType3.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType3.Separator = ","
        CurrencyCellType3.ShowCurrencySymbol = False
        CurrencyCellType3.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(1).CellType = CurrencyCellType3
        Me.spdData_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(1).Label = "Lot End"
        Me.spdData_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(1).Width = 97.0!
        Me.spdData_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.Gainsboro
        Me.spdData_Sheet1.Columns.Get(2).CanFocus = False
        CurrencyCellType4.DecimalPlaces = 6
        CurrencyCellType4.EnableSubEditor = False
        CurrencyCellType4.FixedPoint = False
        CurrencyCellType4.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType4.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType4.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType4.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType4.Separator = ","
        CurrencyCellType4.ShowCurrencySymbol = False
        CurrencyCellType4.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(2).CellType = CurrencyCellType4
        Me.spdData_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(2).Formula = "IF(AND(NOT(RC[-2]<0),RC[-1]>RC[-2]),RC[-1]-RC[-2],"" "")"
        Me.spdData_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(2).Label = "Units in Lot"
        Me.spdData_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(2).Width = 97.0!
        Me.spdData_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType5.DecimalPlaces = 6
        CurrencyCellType5.EnableSubEditor = False
        CurrencyCellType5.FixedPoint = False
        CurrencyCellType5.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType5.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType5.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType5.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType5.Separator = ","
        CurrencyCellType5.ShowCurrencySymbol = False
        CurrencyCellType5.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(3).CellType = CurrencyCellType5
        Me.spdData_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(3).Label = "Hours/Unit for Lot"
        Me.spdData_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(3).Width = 101.0!
        Me.spdData_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType6.DecimalPlaces = 6
        CurrencyCellType6.EnableSubEditor = False
        CurrencyCellType6.FixedPoint = False
        CurrencyCellType6.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType6.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType6.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.MinusSign
        CurrencyCellType6.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.CurrencySymbolFront
        CurrencyCellType6.Separator = ","
        CurrencyCellType6.ShowCurrencySymbol = False
        CurrencyCellType6.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(4).CellType = CurrencyCellType6
        Me.spdData_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(4).Label = "Time Periods for Lot"
        Me.spdData_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(4).Width = 94.0!
        Me.spdData_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdData_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdData_Sheet1.RowHeader.AutoTextIndex = 0
        Me.spdData_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdData_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.RowHeader.Columns.Get(0).Width = 40.0!
        Me.spdData_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdData_Sheet1.Rows.Get(0).Height = 23.0!
        Me.spdData_Sheet1.Rows.Get(1).Height = 22.0!
        Me.spdData_Sheet1.Rows.Get(2).Height = 23.0!
        Me.spdData_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblEdit_1
        '
        Me.lblEdit_1.AutoSize = True
        Me.lblEdit_1.Location = New System.Drawing.Point(3, 0)
        Me.lblEdit_1.Name = "lblEdit_1"
        Me.lblEdit_1.Size = New System.Drawing.Size(355, 20)
        Me.lblEdit_1.TabIndex = 3
        Me.lblEdit_1.Text = "Enter / edit the lot data in the spreadsheet below."
        '
        'lblEdit_2
        '
        Me.lblEdit_2.AutoSize = True
        Me.lblEdit_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblEdit_2.Location = New System.Drawing.Point(18, 21)
        Me.lblEdit_2.Margin = New System.Windows.Forms.Padding(18, 1, 3, 3)
        Me.lblEdit_2.Name = "lblEdit_2"
        Me.lblEdit_2.Size = New System.Drawing.Size(491, 36)
        Me.lblEdit_2.TabIndex = 4
        Me.lblEdit_2.Text = "Right-click on a cell for edit menu options." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To add a new row" & _
            ", set focus on the lowest rightmost cell and press Enter."
        '
        'TabPage_Results
        '
        Me.TabPage_Results.Controls.Add(Me.TableLayoutPanel_Tab3)
        Me.TabPage_Results.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_Results.Name = "TabPage_Results"
        Me.TabPage_Results.Size = New System.Drawing.Size(630, 446)
        Me.TabPage_Results.TabIndex = 4
        Me.TabPage_Results.Tag = "Curve selection and results"
        Me.TabPage_Results.Text = "Results"
        Me.TabPage_Results.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab3
        '
        Me.TableLayoutPanel_Tab3.ColumnCount = 3
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 620.0!))
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Panel3, 1, 1)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.lblTab3, 1, 0)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Label5, 1, 2)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.pnlButtons, 1, 3)
        Me.TableLayoutPanel_Tab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab3.Name = "TableLayoutPanel_Tab3"
        Me.TableLayoutPanel_Tab3.RowCount = 5
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 230.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.Size = New System.Drawing.Size(630, 446)
        Me.TableLayoutPanel_Tab3.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnGraphData_0)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(13, 62)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(614, 224)
        Me.Panel3.TabIndex = 4
        '
        'btnGraphData_0
        '
        Me.btnGraphData_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnGraphData_0.Location = New System.Drawing.Point(4, 30)
        Me.btnGraphData_0.Name = "btnGraphData_0"
        Me.btnGraphData_0.Size = New System.Drawing.Size(80, 60)
        Me.btnGraphData_0.TabIndex = 28
        Me.btnGraphData_0.Text = "Graph Lot Data"
        Me.btnGraphData_0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlChechBoxes)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.GroupBox1.Location = New System.Drawing.Point(98, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 214)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select curve or model"
        '
        'pnlChechBoxes
        '
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_DC)
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_FLE)
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_PB)
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_RI)
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_CA)
        Me.pnlChechBoxes.Controls.Add(Me.optCrvtype_UT)
        Me.pnlChechBoxes.Location = New System.Drawing.Point(19, 22)
        Me.pnlChechBoxes.Name = "pnlChechBoxes"
        Me.pnlChechBoxes.Size = New System.Drawing.Size(386, 185)
        Me.pnlChechBoxes.TabIndex = 16
        '
        'optCrvtype_DC
        '
        Me.optCrvtype_DC.AutoSize = True
        Me.optCrvtype_DC.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_DC.Location = New System.Drawing.Point(10, 155)
        Me.optCrvtype_DC.Name = "optCrvtype_DC"
        Me.optCrvtype_DC.Size = New System.Drawing.Size(273, 24)
        Me.optCrvtype_DC.TabIndex = 27
        Me.optCrvtype_DC.TabStop = True
        Me.optCrvtype_DC.Text = "Design Change Model, Unit Theory"
        Me.optCrvtype_DC.UseVisualStyleBackColor = True
        '
        'optCrvtype_FLE
        '
        Me.optCrvtype_FLE.AutoSize = True
        Me.optCrvtype_FLE.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_FLE.Location = New System.Drawing.Point(10, 125)
        Me.optCrvtype_FLE.Name = "optCrvtype_FLE"
        Me.optCrvtype_FLE.Size = New System.Drawing.Size(304, 24)
        Me.optCrvtype_FLE.TabIndex = 26
        Me.optCrvtype_FLE.TabStop = True
        Me.optCrvtype_FLE.Text = "Fixed Level of Effort Model, Unit Theory"
        Me.optCrvtype_FLE.UseVisualStyleBackColor = True
        '
        'optCrvtype_PB
        '
        Me.optCrvtype_PB.AutoSize = True
        Me.optCrvtype_PB.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_PB.Location = New System.Drawing.Point(10, 95)
        Me.optCrvtype_PB.Name = "optCrvtype_PB"
        Me.optCrvtype_PB.Size = New System.Drawing.Size(285, 24)
        Me.optCrvtype_PB.TabIndex = 25
        Me.optCrvtype_PB.TabStop = True
        Me.optCrvtype_PB.Text = "Production Break Model, Unit Theory"
        Me.optCrvtype_PB.UseVisualStyleBackColor = True
        '
        'optCrvtype_RI
        '
        Me.optCrvtype_RI.AutoSize = True
        Me.optCrvtype_RI.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_RI.Location = New System.Drawing.Point(10, 65)
        Me.optCrvtype_RI.Name = "optCrvtype_RI"
        Me.optCrvtype_RI.Size = New System.Drawing.Size(278, 24)
        Me.optCrvtype_RI.TabIndex = 24
        Me.optCrvtype_RI.TabStop = True
        Me.optCrvtype_RI.Text = "Retained Improvement, Unit Theory"
        Me.optCrvtype_RI.UseVisualStyleBackColor = True
        '
        'optCrvtype_CA
        '
        Me.optCrvtype_CA.AutoSize = True
        Me.optCrvtype_CA.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_CA.Location = New System.Drawing.Point(10, 35)
        Me.optCrvtype_CA.Name = "optCrvtype_CA"
        Me.optCrvtype_CA.Size = New System.Drawing.Size(339, 24)
        Me.optCrvtype_CA.TabIndex = 23
        Me.optCrvtype_CA.TabStop = True
        Me.optCrvtype_CA.Text = "Standard Curve, Cumulative Average Theory"
        Me.optCrvtype_CA.UseVisualStyleBackColor = True
        '
        'optCrvtype_UT
        '
        Me.optCrvtype_UT.AutoSize = True
        Me.optCrvtype_UT.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvtype_UT.Location = New System.Drawing.Point(10, 5)
        Me.optCrvtype_UT.Name = "optCrvtype_UT"
        Me.optCrvtype_UT.Size = New System.Drawing.Size(227, 24)
        Me.optCrvtype_UT.TabIndex = 22
        Me.optCrvtype_UT.TabStop = True
        Me.optCrvtype_UT.Text = "Standard Curve, Unit Theory"
        Me.optCrvtype_UT.UseVisualStyleBackColor = True
        '
        'lblTab3
        '
        Me.lblTab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTab3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTab3.Location = New System.Drawing.Point(10, 3)
        Me.lblTab3.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblTab3.Name = "lblTab3"
        Me.lblTab3.Size = New System.Drawing.Size(620, 53)
        Me.lblTab3.TabIndex = 10
        Me.lblTab3.Text = "Select the improvement curve or model to be estimated by least-squares fit to the " & _
            "lot data.  For a graph of the lot data alone, click the graph lot data button."
        Me.lblTab3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 289)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(614, 46)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Click on the buttons below to view reports showing curve-fitting results and stat" & _
            "istics, to make projections and to create graphs"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlButtons
        '
        Me.pnlButtons.AutoSize = True
        Me.pnlButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlButtons.Controls.Add(Me.btnProj)
        Me.pnlButtons.Controls.Add(Me.btnShowPctDiff)
        Me.pnlButtons.Controls.Add(Me.btnShowRegrResults)
        Me.pnlButtons.Controls.Add(Me.btnShowGraph)
        Me.pnlButtons.Location = New System.Drawing.Point(85, 345)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(75, 10, 0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(460, 88)
        Me.pnlButtons.TabIndex = 14
        '
        'btnProj
        '
        Me.btnProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnProj.Location = New System.Drawing.Point(360, 0)
        Me.btnProj.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProj.Name = "btnProj"
        Me.btnProj.Size = New System.Drawing.Size(100, 88)
        Me.btnProj.TabIndex = 8
        Me.btnProj.Text = "Make Projections"
        Me.btnProj.UseVisualStyleBackColor = True
        '
        'btnShowPctDiff
        '
        Me.btnShowPctDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnShowPctDiff.Location = New System.Drawing.Point(240, 0)
        Me.btnShowPctDiff.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowPctDiff.Name = "btnShowPctDiff"
        Me.btnShowPctDiff.Size = New System.Drawing.Size(100, 88)
        Me.btnShowPctDiff.TabIndex = 7
        Me.btnShowPctDiff.Text = "Show Percent Differences"
        Me.btnShowPctDiff.UseVisualStyleBackColor = True
        '
        'btnShowRegrResults
        '
        Me.btnShowRegrResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnShowRegrResults.Location = New System.Drawing.Point(0, 0)
        Me.btnShowRegrResults.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowRegrResults.Name = "btnShowRegrResults"
        Me.btnShowRegrResults.Size = New System.Drawing.Size(100, 88)
        Me.btnShowRegrResults.TabIndex = 5
        Me.btnShowRegrResults.Text = "Show Results" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Statistics"
        Me.btnShowRegrResults.UseVisualStyleBackColor = True
        '
        'btnShowGraph
        '
        Me.btnShowGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnShowGraph.Location = New System.Drawing.Point(120, 0)
        Me.btnShowGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowGraph.Name = "btnShowGraph"
        Me.btnShowGraph.Size = New System.Drawing.Size(100, 88)
        Me.btnShowGraph.TabIndex = 6
        Me.btnShowGraph.Text = "Graph Equation and Lot Data"
        Me.btnShowGraph.UseVisualStyleBackColor = True
        '
        'TabPage_Specs
        '
        Me.TabPage_Specs.Controls.Add(Me.TableLayoutPanel_Tab1)
        Me.TabPage_Specs.Location = New System.Drawing.Point(4, 24)
        Me.TabPage_Specs.Name = "TabPage_Specs"
        Me.TabPage_Specs.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Specs.Size = New System.Drawing.Size(630, 446)
        Me.TabPage_Specs.TabIndex = 1
        Me.TabPage_Specs.Tag = "Production break specification"
        Me.TabPage_Specs.Text = "Brk/DC"
        Me.TabPage_Specs.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab1
        '
        Me.TableLayoutPanel_Tab1.ColumnCount = 2
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 616.0!))
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lbl_UnitsPreceding, 0, 0)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Panel_1_1, 0, 1)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.pnl_DesignChangeSpecs, 0, 2)
        Me.TableLayoutPanel_Tab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Tab1.Name = "TableLayoutPanel_Tab1"
        Me.TableLayoutPanel_Tab1.RowCount = 4
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 227.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Size = New System.Drawing.Size(624, 440)
        Me.TableLayoutPanel_Tab1.TabIndex = 2
        '
        'lbl_UnitsPreceding
        '
        Me.lbl_UnitsPreceding.AutoSize = True
        Me.lbl_UnitsPreceding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_UnitsPreceding.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lbl_UnitsPreceding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_UnitsPreceding.Location = New System.Drawing.Point(3, 0)
        Me.lbl_UnitsPreceding.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.lbl_UnitsPreceding.Name = "lbl_UnitsPreceding"
        Me.lbl_UnitsPreceding.Size = New System.Drawing.Size(610, 41)
        Me.lbl_UnitsPreceding.TabIndex = 9
        Me.lbl_UnitsPreceding.Text = "Enter or select the cumulative number of unit preceeding the production break." & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For a graph of the lot data itself, click the graph dat" & _
            "a button."
        Me.lbl_UnitsPreceding.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel_1_1
        '
        Me.Panel_1_1.Controls.Add(Me.btnGraphData_1)
        Me.Panel_1_1.Controls.Add(Me.grpbx_UnitPreceding)
        Me.Panel_1_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_1_1.Location = New System.Drawing.Point(3, 49)
        Me.Panel_1_1.Name = "Panel_1_1"
        Me.Panel_1_1.Size = New System.Drawing.Size(610, 162)
        Me.Panel_1_1.TabIndex = 11
        '
        'btnGraphData_1
        '
        Me.btnGraphData_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnGraphData_1.Location = New System.Drawing.Point(15, 17)
        Me.btnGraphData_1.Name = "btnGraphData_1"
        Me.btnGraphData_1.Size = New System.Drawing.Size(80, 60)
        Me.btnGraphData_1.TabIndex = 29
        Me.btnGraphData_1.Text = "Graph Lot Data"
        Me.btnGraphData_1.UseVisualStyleBackColor = True
        '
        'grpbx_UnitPreceding
        '
        Me.grpbx_UnitPreceding.Controls.Add(Me.pnl_LotsBeforeAfter)
        Me.grpbx_UnitPreceding.Controls.Add(Me.Label3)
        Me.grpbx_UnitPreceding.Controls.Add(Me.DataGridView_Lots)
        Me.grpbx_UnitPreceding.Controls.Add(Me.lblBrkPnt_5)
        Me.grpbx_UnitPreceding.Controls.Add(Me.txtBrkPnt)
        Me.grpbx_UnitPreceding.Dock = System.Windows.Forms.DockStyle.Right
        Me.grpbx_UnitPreceding.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.grpbx_UnitPreceding.Location = New System.Drawing.Point(110, 0)
        Me.grpbx_UnitPreceding.Name = "grpbx_UnitPreceding"
        Me.grpbx_UnitPreceding.Padding = New System.Windows.Forms.Padding(3, 0, 10, 8)
        Me.grpbx_UnitPreceding.Size = New System.Drawing.Size(500, 162)
        Me.grpbx_UnitPreceding.TabIndex = 15
        Me.grpbx_UnitPreceding.TabStop = False
        Me.grpbx_UnitPreceding.Text = "Units preceding break"
        '
        'pnl_LotsBeforeAfter
        '
        Me.pnl_LotsBeforeAfter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl_LotsBeforeAfter.Controls.Add(Me.lblBrkPnt_2)
        Me.pnl_LotsBeforeAfter.Controls.Add(Me.lblBrkPnt_4)
        Me.pnl_LotsBeforeAfter.Controls.Add(Me.lblBrkPnt_3)
        Me.pnl_LotsBeforeAfter.Controls.Add(Me.lblBrkPnt_1)
        Me.pnl_LotsBeforeAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.pnl_LotsBeforeAfter.Location = New System.Drawing.Point(9, 100)
        Me.pnl_LotsBeforeAfter.Name = "pnl_LotsBeforeAfter"
        Me.pnl_LotsBeforeAfter.Size = New System.Drawing.Size(249, 55)
        Me.pnl_LotsBeforeAfter.TabIndex = 34
        '
        'lblBrkPnt_2
        '
        Me.lblBrkPnt_2.AutoSize = True
        Me.lblBrkPnt_2.Location = New System.Drawing.Point(5, 28)
        Me.lblBrkPnt_2.Name = "lblBrkPnt_2"
        Me.lblBrkPnt_2.Size = New System.Drawing.Size(149, 20)
        Me.lblBrkPnt_2.TabIndex = 12
        Me.lblBrkPnt_2.Text = "Lots following break"
        '
        'lblBrkPnt_4
        '
        Me.lblBrkPnt_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBrkPnt_4.Location = New System.Drawing.Point(175, 28)
        Me.lblBrkPnt_4.Name = "lblBrkPnt_4"
        Me.lblBrkPnt_4.Size = New System.Drawing.Size(60, 23)
        Me.lblBrkPnt_4.TabIndex = 32
        Me.lblBrkPnt_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBrkPnt_3
        '
        Me.lblBrkPnt_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBrkPnt_3.Location = New System.Drawing.Point(175, 2)
        Me.lblBrkPnt_3.Name = "lblBrkPnt_3"
        Me.lblBrkPnt_3.Size = New System.Drawing.Size(60, 23)
        Me.lblBrkPnt_3.TabIndex = 31
        Me.lblBrkPnt_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBrkPnt_1
        '
        Me.lblBrkPnt_1.AutoSize = True
        Me.lblBrkPnt_1.Location = New System.Drawing.Point(5, 5)
        Me.lblBrkPnt_1.Name = "lblBrkPnt_1"
        Me.lblBrkPnt_1.Size = New System.Drawing.Size(158, 20)
        Me.lblBrkPnt_1.TabIndex = 11
        Me.lblBrkPnt_1.Text = "Lots preceding break"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(140, 25)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 59)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "select it from the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "list to the right  >>"
        '
        'DataGridView_Lots
        '
        Me.DataGridView_Lots.AllowUserToAddRows = False
        Me.DataGridView_Lots.AllowUserToDeleteRows = False
        Me.DataGridView_Lots.AllowUserToResizeColumns = False
        Me.DataGridView_Lots.AllowUserToResizeRows = False
        Me.DataGridView_Lots.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView_Lots.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridView_Lots.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView_Lots.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Lots.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_Lots.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DataGridView_Lots.Dock = System.Windows.Forms.DockStyle.Right
        Me.DataGridView_Lots.Location = New System.Drawing.Point(300, 17)
        Me.DataGridView_Lots.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.DataGridView_Lots.MaximumSize = New System.Drawing.Size(190, 170)
        Me.DataGridView_Lots.MinimumSize = New System.Drawing.Size(190, 0)
        Me.DataGridView_Lots.MultiSelect = False
        Me.DataGridView_Lots.Name = "DataGridView_Lots"
        Me.DataGridView_Lots.ReadOnly = True
        Me.DataGridView_Lots.RowHeadersVisible = False
        Me.DataGridView_Lots.RowTemplate.ReadOnly = True
        Me.DataGridView_Lots.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_Lots.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Lots.Size = New System.Drawing.Size(190, 137)
        Me.DataGridView_Lots.TabIndex = 33
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column1.HeaderText = "Lot"
        Me.Column1.MinimumWidth = 50
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 50
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column2.HeaderText = "Lot End"
        Me.Column2.MinimumWidth = 75
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 75
        '
        'lblBrkPnt_5
        '
        Me.lblBrkPnt_5.AutoSize = True
        Me.lblBrkPnt_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblBrkPnt_5.Location = New System.Drawing.Point(10, 25)
        Me.lblBrkPnt_5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblBrkPnt_5.Name = "lblBrkPnt_5"
        Me.lblBrkPnt_5.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblBrkPnt_5.Size = New System.Drawing.Size(126, 20)
        Me.lblBrkPnt_5.TabIndex = 35
        Me.lblBrkPnt_5.Text = "Enter here  - or -"
        '
        'txtBrkPnt
        '
        Me.txtBrkPnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtBrkPnt.Location = New System.Drawing.Point(14, 50)
        Me.txtBrkPnt.Name = "txtBrkPnt"
        Me.txtBrkPnt.Size = New System.Drawing.Size(83, 26)
        Me.txtBrkPnt.TabIndex = 30
        Me.txtBrkPnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnl_DesignChangeSpecs
        '
        Me.pnl_DesignChangeSpecs.Controls.Add(Me.lbl_DesignChangeDetails)
        Me.pnl_DesignChangeSpecs.Controls.Add(Me.grpbx_DesignChangeDetails)
        Me.pnl_DesignChangeSpecs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_DesignChangeSpecs.Location = New System.Drawing.Point(3, 214)
        Me.pnl_DesignChangeSpecs.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.pnl_DesignChangeSpecs.Name = "pnl_DesignChangeSpecs"
        Me.pnl_DesignChangeSpecs.Size = New System.Drawing.Size(613, 227)
        Me.pnl_DesignChangeSpecs.TabIndex = 14
        '
        'lbl_DesignChangeDetails
        '
        Me.lbl_DesignChangeDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_DesignChangeDetails.Location = New System.Drawing.Point(0, 0)
        Me.lbl_DesignChangeDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_DesignChangeDetails.Name = "lbl_DesignChangeDetails"
        Me.lbl_DesignChangeDetails.Padding = New System.Windows.Forms.Padding(0, 6, 0, 2)
        Me.lbl_DesignChangeDetails.Size = New System.Drawing.Size(613, 30)
        Me.lbl_DesignChangeDetails.TabIndex = 13
        Me.lbl_DesignChangeDetails.Text = "Describe the design change in terms of unchanged and added work"
        Me.lbl_DesignChangeDetails.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'grpbx_DesignChangeDetails
        '
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.pnlAddedHours)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.pnlUnChgdHours)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.chkDeletedWork)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.pnlOrigHours)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.pnlDeletedWork)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.pnlAddedWork)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.chkOwnSlope_AddedWork)
        Me.grpbx_DesignChangeDetails.Controls.Add(Me.chkAddedWork)
        Me.grpbx_DesignChangeDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.grpbx_DesignChangeDetails.Location = New System.Drawing.Point(24, 36)
        Me.grpbx_DesignChangeDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.grpbx_DesignChangeDetails.Name = "grpbx_DesignChangeDetails"
        Me.grpbx_DesignChangeDetails.Size = New System.Drawing.Size(586, 184)
        Me.grpbx_DesignChangeDetails.TabIndex = 15
        Me.grpbx_DesignChangeDetails.TabStop = False
        Me.grpbx_DesignChangeDetails.Text = "Design change details"
        '
        'pnlAddedHours
        '
        Me.pnlAddedHours.Controls.Add(Me.lblWorkPct_added)
        Me.pnlAddedHours.Controls.Add(Me.lblWork_added)
        Me.pnlAddedHours.Controls.Add(Me.txtWork_added)
        Me.pnlAddedHours.Location = New System.Drawing.Point(313, 130)
        Me.pnlAddedHours.Name = "pnlAddedHours"
        Me.pnlAddedHours.Size = New System.Drawing.Size(260, 30)
        Me.pnlAddedHours.TabIndex = 38
        '
        'lblWorkPct_added
        '
        Me.lblWorkPct_added.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWorkPct_added.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWorkPct_added.Location = New System.Drawing.Point(182, 4)
        Me.lblWorkPct_added.Name = "lblWorkPct_added"
        Me.lblWorkPct_added.Size = New System.Drawing.Size(65, 23)
        Me.lblWorkPct_added.TabIndex = 35
        '
        'lblWork_added
        '
        Me.lblWork_added.AutoSize = True
        Me.lblWork_added.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWork_added.Location = New System.Drawing.Point(35, 5)
        Me.lblWork_added.Name = "lblWork_added"
        Me.lblWork_added.Size = New System.Drawing.Size(49, 18)
        Me.lblWork_added.TabIndex = 15
        Me.lblWork_added.Text = "Added"
        Me.lblWork_added.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWork_added
        '
        Me.txtWork_added.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtWork_added.Location = New System.Drawing.Point(95, 2)
        Me.txtWork_added.Name = "txtWork_added"
        Me.txtWork_added.Size = New System.Drawing.Size(74, 26)
        Me.txtWork_added.TabIndex = 33
        '
        'pnlUnChgdHours
        '
        Me.pnlUnChgdHours.Controls.Add(Me.lblWork_unchg)
        Me.pnlUnChgdHours.Controls.Add(Me.lblWorkPct_unchg)
        Me.pnlUnChgdHours.Controls.Add(Me.txtWork_unchg)
        Me.pnlUnChgdHours.Location = New System.Drawing.Point(313, 94)
        Me.pnlUnChgdHours.Name = "pnlUnChgdHours"
        Me.pnlUnChgdHours.Size = New System.Drawing.Size(260, 30)
        Me.pnlUnChgdHours.TabIndex = 34
        '
        'lblWork_unchg
        '
        Me.lblWork_unchg.AutoSize = True
        Me.lblWork_unchg.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWork_unchg.Location = New System.Drawing.Point(3, 6)
        Me.lblWork_unchg.Name = "lblWork_unchg"
        Me.lblWork_unchg.Size = New System.Drawing.Size(83, 18)
        Me.lblWork_unchg.TabIndex = 14
        Me.lblWork_unchg.Text = "Unchanged"
        Me.lblWork_unchg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWorkPct_unchg
        '
        Me.lblWorkPct_unchg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWorkPct_unchg.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWorkPct_unchg.Location = New System.Drawing.Point(182, 4)
        Me.lblWorkPct_unchg.Name = "lblWorkPct_unchg"
        Me.lblWorkPct_unchg.Size = New System.Drawing.Size(65, 23)
        Me.lblWorkPct_unchg.TabIndex = 34
        '
        'txtWork_unchg
        '
        Me.txtWork_unchg.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtWork_unchg.Location = New System.Drawing.Point(95, 2)
        Me.txtWork_unchg.Name = "txtWork_unchg"
        Me.txtWork_unchg.Size = New System.Drawing.Size(74, 26)
        Me.txtWork_unchg.TabIndex = 32
        '
        'chkDeletedWork
        '
        Me.chkDeletedWork.AutoSize = True
        Me.chkDeletedWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkDeletedWork.Location = New System.Drawing.Point(16, 23)
        Me.chkDeletedWork.Name = "chkDeletedWork"
        Me.chkDeletedWork.Size = New System.Drawing.Size(146, 22)
        Me.chkDeletedWork.TabIndex = 0
        Me.chkDeletedWork.Text = "Work was deleted"
        Me.chkDeletedWork.UseVisualStyleBackColor = True
        '
        'pnlOrigHours
        '
        Me.pnlOrigHours.Controls.Add(Me.txtWork_orig)
        Me.pnlOrigHours.Controls.Add(Me.lblWork_orig)
        Me.pnlOrigHours.Controls.Add(Me.Label_line_2)
        Me.pnlOrigHours.Controls.Add(Me.Label_pct)
        Me.pnlOrigHours.Controls.Add(Me.lblWork_stdhrs)
        Me.pnlOrigHours.Controls.Add(Me.Label_line_1)
        Me.pnlOrigHours.Location = New System.Drawing.Point(313, 20)
        Me.pnlOrigHours.Name = "pnlOrigHours"
        Me.pnlOrigHours.Size = New System.Drawing.Size(260, 66)
        Me.pnlOrigHours.TabIndex = 34
        '
        'txtWork_orig
        '
        Me.txtWork_orig.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtWork_orig.Location = New System.Drawing.Point(95, 37)
        Me.txtWork_orig.Name = "txtWork_orig"
        Me.txtWork_orig.Size = New System.Drawing.Size(74, 26)
        Me.txtWork_orig.TabIndex = 31
        '
        'lblWork_orig
        '
        Me.lblWork_orig.AutoSize = True
        Me.lblWork_orig.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWork_orig.Location = New System.Drawing.Point(27, 43)
        Me.lblWork_orig.Name = "lblWork_orig"
        Me.lblWork_orig.Size = New System.Drawing.Size(58, 18)
        Me.lblWork_orig.TabIndex = 13
        Me.lblWork_orig.Text = "Original"
        Me.lblWork_orig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_line_2
        '
        Me.Label_line_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_line_2.Location = New System.Drawing.Point(0, 30)
        Me.Label_line_2.Name = "Label_line_2"
        Me.Label_line_2.Size = New System.Drawing.Size(168, 3)
        Me.Label_line_2.TabIndex = 38
        '
        'Label_pct
        '
        Me.Label_pct.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label_pct.Location = New System.Drawing.Point(172, 6)
        Me.Label_pct.Name = "Label_pct"
        Me.Label_pct.Size = New System.Drawing.Size(84, 57)
        Me.Label_pct.TabIndex = 36
        Me.Label_pct.Text = "As % of Original Std Hours"
        Me.Label_pct.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblWork_stdhrs
        '
        Me.lblWork_stdhrs.AutoSize = True
        Me.lblWork_stdhrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWork_stdhrs.Location = New System.Drawing.Point(34, 8)
        Me.lblWork_stdhrs.Name = "lblWork_stdhrs"
        Me.lblWork_stdhrs.Size = New System.Drawing.Size(112, 18)
        Me.lblWork_stdhrs.TabIndex = 39
        Me.lblWork_stdhrs.Text = "Standard Hours"
        '
        'Label_line_1
        '
        Me.Label_line_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_line_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label_line_1.Location = New System.Drawing.Point(0, 0)
        Me.Label_line_1.Name = "Label_line_1"
        Me.Label_line_1.Size = New System.Drawing.Size(260, 3)
        Me.Label_line_1.TabIndex = 37
        '
        'pnlDeletedWork
        '
        Me.pnlDeletedWork.Controls.Add(Me.btnSpecifyUnChgdWork)
        Me.pnlDeletedWork.Controls.Add(Me.btnComputeUnChgdWork)
        Me.pnlDeletedWork.Location = New System.Drawing.Point(45, 44)
        Me.pnlDeletedWork.Name = "pnlDeletedWork"
        Me.pnlDeletedWork.Size = New System.Drawing.Size(235, 46)
        Me.pnlDeletedWork.TabIndex = 39
        '
        'btnSpecifyUnChgdWork
        '
        Me.btnSpecifyUnChgdWork.AutoSize = True
        Me.btnSpecifyUnChgdWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSpecifyUnChgdWork.Location = New System.Drawing.Point(0, 22)
        Me.btnSpecifyUnChgdWork.Name = "btnSpecifyUnChgdWork"
        Me.btnSpecifyUnChgdWork.Size = New System.Drawing.Size(204, 22)
        Me.btnSpecifyUnChgdWork.TabIndex = 4
        Me.btnSpecifyUnChgdWork.Text = "Specify unchanged work %"
        Me.btnSpecifyUnChgdWork.UseVisualStyleBackColor = True
        '
        'btnComputeUnChgdWork
        '
        Me.btnComputeUnChgdWork.AutoSize = True
        Me.btnComputeUnChgdWork.Checked = True
        Me.btnComputeUnChgdWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnComputeUnChgdWork.Location = New System.Drawing.Point(0, 0)
        Me.btnComputeUnChgdWork.Name = "btnComputeUnChgdWork"
        Me.btnComputeUnChgdWork.Size = New System.Drawing.Size(200, 22)
        Me.btnComputeUnChgdWork.TabIndex = 3
        Me.btnComputeUnChgdWork.TabStop = True
        Me.btnComputeUnChgdWork.Text = "Compute unchanged work"
        Me.btnComputeUnChgdWork.UseVisualStyleBackColor = True
        '
        'pnlAddedWork
        '
        Me.pnlAddedWork.Controls.Add(Me.btnComputeAddedWork)
        Me.pnlAddedWork.Controls.Add(Me.btnSpecifyAddedWork)
        Me.pnlAddedWork.Location = New System.Drawing.Point(45, 113)
        Me.pnlAddedWork.Name = "pnlAddedWork"
        Me.pnlAddedWork.Size = New System.Drawing.Size(235, 44)
        Me.pnlAddedWork.TabIndex = 40
        '
        'btnComputeAddedWork
        '
        Me.btnComputeAddedWork.AutoSize = True
        Me.btnComputeAddedWork.Checked = True
        Me.btnComputeAddedWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnComputeAddedWork.Location = New System.Drawing.Point(0, 0)
        Me.btnComputeAddedWork.Name = "btnComputeAddedWork"
        Me.btnComputeAddedWork.Size = New System.Drawing.Size(168, 22)
        Me.btnComputeAddedWork.TabIndex = 5
        Me.btnComputeAddedWork.TabStop = True
        Me.btnComputeAddedWork.Text = "Compute added work"
        Me.btnComputeAddedWork.UseVisualStyleBackColor = True
        '
        'btnSpecifyAddedWork
        '
        Me.btnSpecifyAddedWork.AutoSize = True
        Me.btnSpecifyAddedWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSpecifyAddedWork.Location = New System.Drawing.Point(0, 22)
        Me.btnSpecifyAddedWork.Name = "btnSpecifyAddedWork"
        Me.btnSpecifyAddedWork.Size = New System.Drawing.Size(172, 22)
        Me.btnSpecifyAddedWork.TabIndex = 6
        Me.btnSpecifyAddedWork.Text = "Specify added work %"
        Me.btnSpecifyAddedWork.UseVisualStyleBackColor = True
        '
        'chkOwnSlope_AddedWork
        '
        Me.chkOwnSlope_AddedWork.AutoSize = True
        Me.chkOwnSlope_AddedWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkOwnSlope_AddedWork.Location = New System.Drawing.Point(45, 158)
        Me.chkOwnSlope_AddedWork.Name = "chkOwnSlope_AddedWork"
        Me.chkOwnSlope_AddedWork.Size = New System.Drawing.Size(216, 22)
        Me.chkOwnSlope_AddedWork.TabIndex = 2
        Me.chkOwnSlope_AddedWork.Text = "Unique slope for added work"
        Me.chkOwnSlope_AddedWork.UseVisualStyleBackColor = True
        '
        'chkAddedWork
        '
        Me.chkAddedWork.AutoSize = True
        Me.chkAddedWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkAddedWork.Location = New System.Drawing.Point(16, 92)
        Me.chkAddedWork.Name = "chkAddedWork"
        Me.chkAddedWork.Size = New System.Drawing.Size(139, 22)
        Me.chkAddedWork.TabIndex = 1
        Me.chkAddedWork.Text = "Work was added"
        Me.chkAddedWork.UseVisualStyleBackColor = True
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Location = New System.Drawing.Point(4, 24)
        Me.OGenrl.Name = "OGenrl"
        Me.OGenrl.Padding = New System.Windows.Forms.Padding(3)
        Me.OGenrl.Size = New System.Drawing.Size(630, 446)
        Me.OGenrl.TabIndex = 8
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
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Panel13, 1, 2)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.spdShow, 1, 1)
        Me.TableLayoutPanel_TabOGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabOGen.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_TabOGen.Name = "TableLayoutPanel_TabOGen"
        Me.TableLayoutPanel_TabOGen.RowCount = 3
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOGen.Size = New System.Drawing.Size(624, 440)
        Me.TableLayoutPanel_TabOGen.TabIndex = 0
        '
        'lbl_spdShow
        '
        Me.lbl_spdShow.AutoEllipsis = True
        Me.lbl_spdShow.AutoSize = True
        Me.lbl_spdShow.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_spdShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_spdShow.Location = New System.Drawing.Point(9, 4)
        Me.lbl_spdShow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.lbl_spdShow.Name = "lbl_spdShow"
        Me.lbl_spdShow.Size = New System.Drawing.Size(606, 36)
        Me.lbl_spdShow.TabIndex = 7
        Me.lbl_spdShow.Text = "title of report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reportage"
        Me.lbl_spdShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.lblNote_OGenrl)
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(5, 410)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(614, 30)
        Me.Panel13.TabIndex = 10
        '
        'lblNote_OGenrl
        '
        Me.lblNote_OGenrl.AutoSize = True
        Me.lblNote_OGenrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNote_OGenrl.Location = New System.Drawing.Point(0, 0)
        Me.lblNote_OGenrl.Name = "lblNote_OGenrl"
        Me.lblNote_OGenrl.Size = New System.Drawing.Size(223, 18)
        Me.lblNote_OGenrl.TabIndex = 12
        Me.lblNote_OGenrl.Text = "Double-click on a column to sort" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStrip_Show
        '
        Me.ToolStrip_Show.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip_Show.AutoSize = False
        Me.ToolStrip_Show.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip_Show.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Show.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ToolStrip_Show.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Show.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip_Show.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Show_PrtPvw, Me.Tool_Show_Prt, Me.Tool_Show_ToXL, Me.Tool_Show_Close})
        Me.ToolStrip_Show.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip_Show.Location = New System.Drawing.Point(475, 2)
        Me.ToolStrip_Show.Name = "ToolStrip_Show"
        Me.ToolStrip_Show.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip_Show.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Show.Size = New System.Drawing.Size(139, 30)
        Me.ToolStrip_Show.TabIndex = 10
        Me.ToolStrip_Show.Text = "ToolStrip_Show"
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
        'Tool_Show_ToXL
        '
        Me.Tool_Show_ToXL.AutoSize = False
        Me.Tool_Show_ToXL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Show_ToXL.Image = CType(resources.GetObject("Tool_Show_ToXL.Image"), System.Drawing.Image)
        Me.Tool_Show_ToXL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Show_ToXL.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Show_ToXL.Name = "Tool_Show_ToXL"
        Me.Tool_Show_ToXL.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Show_ToXL.Text = "Send to Excel"
        Me.Tool_Show_ToXL.ToolTipText = "Send to Excel"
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
        'spdShow
        '
        Me.spdShow.AccessibleDescription = "spdShow, Sheet1, Row 0, Column 0, "
        Me.spdShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdShow.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdShow.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow.HorizontalScrollBar.Name = ""
        Me.spdShow.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.spdShow.HorizontalScrollBar.TabIndex = 0
        Me.spdShow.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow.Location = New System.Drawing.Point(5, 47)
        Me.spdShow.Margin = New System.Windows.Forms.Padding(0)
        Me.spdShow.Name = "spdShow"
        Me.spdShow.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdShow_Sheet1})
        Me.spdShow.Size = New System.Drawing.Size(614, 363)
        Me.spdShow.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdShow.TabIndex = 11
        Me.spdShow.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow.VerticalScrollBar.Name = ""
        Me.spdShow.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.spdShow.VerticalScrollBar.TabIndex = 9
        Me.spdShow.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdShow_Sheet1
        '
        Me.spdShow_Sheet1.Reset()
        Me.spdShow_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.spdShow_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdShow_Sheet1.ColumnCount = 5
        Me.spdShow_Sheet1.RowCount = 5
        Me.spdShow_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdShow_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdShow_Sheet1.ColumnHeader.DefaultStyle.Border = CompoundBorder1
        Me.spdShow_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdShow_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdShow_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdShow_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Sheet1.SheetCornerStyle.Border = CompoundBorder2
        Me.spdShow_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'OProj
        '
        Me.OProj.Controls.Add(Me.TableLayoutPanel_TabOPrj)
        Me.OProj.Location = New System.Drawing.Point(4, 24)
        Me.OProj.Name = "OProj"
        Me.OProj.Size = New System.Drawing.Size(630, 446)
        Me.OProj.TabIndex = 6
        Me.OProj.Text = "OProj"
        Me.OProj.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_TabOPrj
        '
        Me.TableLayoutPanel_TabOPrj.ColumnCount = 3
        Me.TableLayoutPanel_TabOPrj.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOPrj.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOPrj.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.Panel6, 1, 3)
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.spdShow_Proj, 1, 1)
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.lbl_spdShow_Proj, 1, 0)
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.Label6, 2, 1)
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.Panel9, 1, 2)
        Me.TableLayoutPanel_TabOPrj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabOPrj.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel_TabOPrj.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_TabOPrj.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel_TabOPrj.Name = "TableLayoutPanel_TabOPrj"
        Me.TableLayoutPanel_TabOPrj.RowCount = 4
        Me.TableLayoutPanel_TabOPrj.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOPrj.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOPrj.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOPrj.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOPrj.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_TabOPrj.Size = New System.Drawing.Size(630, 446)
        Me.TableLayoutPanel_TabOPrj.TabIndex = 3
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Controls.Add(Me.Panel8)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(9, 414)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(612, 32)
        Me.Panel6.TabIndex = 3
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.ToolStrip_Proj)
        Me.Panel7.Location = New System.Drawing.Point(433, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(176, 28)
        Me.Panel7.TabIndex = 9
        '
        'ToolStrip_Proj
        '
        Me.ToolStrip_Proj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip_Proj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip_Proj.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Proj.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ToolStrip_Proj.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Proj.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip_Proj.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Proj_PrtPvw, Me.Tool_Proj_Prt, Me.Tool_Proj_ToXL, Me.Tool_Proj_Close})
        Me.ToolStrip_Proj.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip_Proj.Location = New System.Drawing.Point(51, 0)
        Me.ToolStrip_Proj.Name = "ToolStrip_Proj"
        Me.ToolStrip_Proj.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip_Proj.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Proj.Size = New System.Drawing.Size(135, 34)
        Me.ToolStrip_Proj.TabIndex = 8
        Me.ToolStrip_Proj.Text = "ToolStrip_Proj"
        '
        'Tool_Proj_PrtPvw
        '
        Me.Tool_Proj_PrtPvw.AutoSize = False
        Me.Tool_Proj_PrtPvw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Proj_PrtPvw.Image = CType(resources.GetObject("Tool_Proj_PrtPvw.Image"), System.Drawing.Image)
        Me.Tool_Proj_PrtPvw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Proj_PrtPvw.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Tool_Proj_PrtPvw.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.Tool_Proj_PrtPvw.Name = "Tool_Proj_PrtPvw"
        Me.Tool_Proj_PrtPvw.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Proj_PrtPvw.Text = "Print Preview"
        Me.Tool_Proj_PrtPvw.ToolTipText = "Print Preview"
        '
        'Tool_Proj_Prt
        '
        Me.Tool_Proj_Prt.AutoSize = False
        Me.Tool_Proj_Prt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Proj_Prt.Image = CType(resources.GetObject("Tool_Proj_Prt.Image"), System.Drawing.Image)
        Me.Tool_Proj_Prt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Proj_Prt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Tool_Proj_Prt.Name = "Tool_Proj_Prt"
        Me.Tool_Proj_Prt.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Proj_Prt.Text = "Print"
        Me.Tool_Proj_Prt.ToolTipText = "Print"
        '
        'Tool_Proj_ToXL
        '
        Me.Tool_Proj_ToXL.AutoSize = False
        Me.Tool_Proj_ToXL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Proj_ToXL.Image = CType(resources.GetObject("Tool_Proj_ToXL.Image"), System.Drawing.Image)
        Me.Tool_Proj_ToXL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Proj_ToXL.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Tool_Proj_ToXL.Name = "Tool_Proj_ToXL"
        Me.Tool_Proj_ToXL.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Proj_ToXL.Text = "Send to Excel"
        Me.Tool_Proj_ToXL.ToolTipText = "Send to Excel"
        '
        'Tool_Proj_Close
        '
        Me.Tool_Proj_Close.AutoSize = False
        Me.Tool_Proj_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Proj_Close.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tool_Proj_Close.Image = CType(resources.GetObject("Tool_Proj_Close.Image"), System.Drawing.Image)
        Me.Tool_Proj_Close.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Proj_Close.Margin = New System.Windows.Forms.Padding(3, 0, 3, 6)
        Me.Tool_Proj_Close.Name = "Tool_Proj_Close"
        Me.Tool_Proj_Close.Size = New System.Drawing.Size(25, 22)
        Me.Tool_Proj_Close.Text = "Back"
        Me.Tool_Proj_Close.ToolTipText = "Back"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnGraph_Proj)
        Me.Panel8.Controls.Add(Me.btnSaveForGraph)
        Me.Panel8.Controls.Add(Me.btnViewSaves)
        Me.Panel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(420, 32)
        Me.Panel8.TabIndex = 0
        '
        'btnGraph_Proj
        '
        Me.btnGraph_Proj.Location = New System.Drawing.Point(280, 0)
        Me.btnGraph_Proj.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGraph_Proj.Name = "btnGraph_Proj"
        Me.btnGraph_Proj.Size = New System.Drawing.Size(130, 32)
        Me.btnGraph_Proj.TabIndex = 4
        Me.btnGraph_Proj.Text = "&Graph"
        Me.btnGraph_Proj.UseVisualStyleBackColor = True
        '
        'btnSaveForGraph
        '
        Me.btnSaveForGraph.Location = New System.Drawing.Point(0, 0)
        Me.btnSaveForGraph.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveForGraph.Name = "btnSaveForGraph"
        Me.btnSaveForGraph.Size = New System.Drawing.Size(135, 32)
        Me.btnSaveForGraph.TabIndex = 2
        Me.btnSaveForGraph.Text = "&Save for graph"
        Me.btnSaveForGraph.UseVisualStyleBackColor = True
        '
        'btnViewSaves
        '
        Me.btnViewSaves.Location = New System.Drawing.Point(140, 0)
        Me.btnViewSaves.Margin = New System.Windows.Forms.Padding(4)
        Me.btnViewSaves.Name = "btnViewSaves"
        Me.btnViewSaves.Size = New System.Drawing.Size(135, 32)
        Me.btnViewSaves.TabIndex = 3
        Me.btnViewSaves.Text = "&View/Clear saves"
        Me.btnViewSaves.UseVisualStyleBackColor = True
        '
        'spdShow_Proj
        '
        Me.spdShow_Proj.AccessibleDescription = "spdShow_Proj, Sheet1, Row 0, Column 0, "
        Me.spdShow_Proj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spdShow_Proj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdShow_Proj.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdShow_Proj.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow_Proj.HorizontalScrollBar.Name = ""
        Me.spdShow_Proj.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.spdShow_Proj.HorizontalScrollBar.TabIndex = 0
        Me.spdShow_Proj.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow_Proj.Location = New System.Drawing.Point(5, 47)
        Me.spdShow_Proj.Margin = New System.Windows.Forms.Padding(0)
        Me.spdShow_Proj.Name = "spdShow_Proj"
        Me.spdShow_Proj.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdShow_Proj_Sheet1})
        Me.spdShow_Proj.Size = New System.Drawing.Size(620, 310)
        Me.spdShow_Proj.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdShow_Proj.TabIndex = 4
        Me.spdShow_Proj.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow_Proj.VerticalScrollBar.Name = ""
        Me.spdShow_Proj.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.spdShow_Proj.VerticalScrollBar.TabIndex = 13
        Me.spdShow_Proj.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow_Proj.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'spdShow_Proj_Sheet1
        '
        Me.spdShow_Proj_Sheet1.Reset()
        Me.spdShow_Proj_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.spdShow_Proj_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdShow_Proj_Sheet1.ColumnCount = 5
        Me.spdShow_Proj_Sheet1.RowCount = 5
        Me.spdShow_Proj_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdShow_Proj_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Proj_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdShow_Proj_Sheet1.ColumnHeader.DefaultStyle.Border = CompoundBorder3
        Me.spdShow_Proj_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdShow_Proj_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdShow_Proj_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Proj_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdShow_Proj_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Proj_Sheet1.SheetCornerStyle.Border = CompoundBorder4
        Me.spdShow_Proj_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdShow_Proj_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.spdShow_Proj_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lbl_spdShow_Proj
        '
        Me.lbl_spdShow_Proj.AutoEllipsis = True
        Me.lbl_spdShow_Proj.AutoSize = True
        Me.lbl_spdShow_Proj.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_spdShow_Proj.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_spdShow_Proj.Location = New System.Drawing.Point(9, 4)
        Me.lbl_spdShow_Proj.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.lbl_spdShow_Proj.Name = "lbl_spdShow_Proj"
        Me.lbl_spdShow_Proj.Size = New System.Drawing.Size(612, 36)
        Me.lbl_spdShow_Proj.TabIndex = 5
        Me.lbl_spdShow_Proj.Text = "title of report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reportage"
        Me.lbl_spdShow_Proj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 69)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "lbl"
        Me.Label2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(629, 47)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "tag"
        Me.Label6.Visible = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.pnlDecPnts)
        Me.Panel9.Controls.Add(Me.optCumAvgTheory)
        Me.Panel9.Controls.Add(Me.optUnitTheory)
        Me.Panel9.Controls.Add(Me.chkKtrProj)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(9, 361)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(612, 46)
        Me.Panel9.TabIndex = 8
        '
        'pnlDecPnts
        '
        Me.pnlDecPnts.Controls.Add(Me.lblDec_Hours)
        Me.pnlDecPnts.Controls.Add(Me.cmbxDec_Hours)
        Me.pnlDecPnts.Controls.Add(Me.lblDec_Lots)
        Me.pnlDecPnts.Controls.Add(Me.cmbxDec_Lots)
        Me.pnlDecPnts.Controls.Add(Me.lblDecPlaces)
        Me.pnlDecPnts.Location = New System.Drawing.Point(330, 0)
        Me.pnlDecPnts.Name = "pnlDecPnts"
        Me.pnlDecPnts.Size = New System.Drawing.Size(209, 46)
        Me.pnlDecPnts.TabIndex = 9
        '
        'lblDec_Hours
        '
        Me.lblDec_Hours.AutoSize = True
        Me.lblDec_Hours.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblDec_Hours.Location = New System.Drawing.Point(107, 18)
        Me.lblDec_Hours.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDec_Hours.Name = "lblDec_Hours"
        Me.lblDec_Hours.Size = New System.Drawing.Size(49, 18)
        Me.lblDec_Hours.TabIndex = 23
        Me.lblDec_Hours.Text = "Hours"
        '
        'cmbxDec_Hours
        '
        Me.cmbxDec_Hours.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmbxDec_Hours.FormattingEnabled = True
        Me.cmbxDec_Hours.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbxDec_Hours.Location = New System.Drawing.Point(156, 17)
        Me.cmbxDec_Hours.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbxDec_Hours.MaxDropDownItems = 6
        Me.cmbxDec_Hours.MaxLength = 1
        Me.cmbxDec_Hours.Name = "cmbxDec_Hours"
        Me.cmbxDec_Hours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbxDec_Hours.Size = New System.Drawing.Size(50, 26)
        Me.cmbxDec_Hours.Sorted = True
        Me.cmbxDec_Hours.TabIndex = 22
        Me.cmbxDec_Hours.Text = "2"
        '
        'lblDec_Lots
        '
        Me.lblDec_Lots.AutoSize = True
        Me.lblDec_Lots.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblDec_Lots.Location = New System.Drawing.Point(1, 18)
        Me.lblDec_Lots.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDec_Lots.Name = "lblDec_Lots"
        Me.lblDec_Lots.Size = New System.Drawing.Size(37, 18)
        Me.lblDec_Lots.TabIndex = 21
        Me.lblDec_Lots.Text = "Lots"
        '
        'cmbxDec_Lots
        '
        Me.cmbxDec_Lots.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmbxDec_Lots.FormattingEnabled = True
        Me.cmbxDec_Lots.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbxDec_Lots.Location = New System.Drawing.Point(40, 17)
        Me.cmbxDec_Lots.Margin = New System.Windows.Forms.Padding(0)
        Me.cmbxDec_Lots.MaxDropDownItems = 6
        Me.cmbxDec_Lots.MaxLength = 1
        Me.cmbxDec_Lots.Name = "cmbxDec_Lots"
        Me.cmbxDec_Lots.Size = New System.Drawing.Size(50, 26)
        Me.cmbxDec_Lots.Sorted = True
        Me.cmbxDec_Lots.TabIndex = 20
        Me.cmbxDec_Lots.Text = "1"
        '
        'lblDecPlaces
        '
        Me.lblDecPlaces.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblDecPlaces.Location = New System.Drawing.Point(3, -4)
        Me.lblDecPlaces.Name = "lblDecPlaces"
        Me.lblDecPlaces.Size = New System.Drawing.Size(206, 20)
        Me.lblDecPlaces.TabIndex = 19
        Me.lblDecPlaces.Text = "Decimal places"
        Me.lblDecPlaces.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optCumAvgTheory
        '
        Me.optCumAvgTheory.AutoSize = True
        Me.optCumAvgTheory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCumAvgTheory.Location = New System.Drawing.Point(182, 21)
        Me.optCumAvgTheory.Name = "optCumAvgTheory"
        Me.optCumAvgTheory.Size = New System.Drawing.Size(131, 21)
        Me.optCumAvgTheory.TabIndex = 8
        Me.optCumAvgTheory.TabStop = True
        Me.optCumAvgTheory.Text = "Cum Avg Theory"
        Me.optCumAvgTheory.UseVisualStyleBackColor = True
        '
        'optUnitTheory
        '
        Me.optUnitTheory.AutoSize = True
        Me.optUnitTheory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optUnitTheory.Location = New System.Drawing.Point(182, 0)
        Me.optUnitTheory.Name = "optUnitTheory"
        Me.optUnitTheory.Size = New System.Drawing.Size(100, 21)
        Me.optUnitTheory.TabIndex = 7
        Me.optUnitTheory.TabStop = True
        Me.optUnitTheory.Text = "Unit Theory"
        Me.optUnitTheory.UseVisualStyleBackColor = True
        '
        'chkKtrProj
        '
        Me.chkKtrProj.AutoSize = True
        Me.chkKtrProj.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkKtrProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkKtrProj.Location = New System.Drawing.Point(0, 0)
        Me.chkKtrProj.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKtrProj.Name = "chkKtrProj"
        Me.chkKtrProj.Size = New System.Drawing.Size(158, 46)
        Me.chkKtrProj.TabIndex = 6
        Me.chkKtrProj.Text = "&Input Proposal Value"
        Me.chkKtrProj.UseVisualStyleBackColor = True
        '
        'OGraph
        '
        Me.OGraph.Controls.Add(Me.TableLayoutPanel_TabGrf)
        Me.OGraph.Location = New System.Drawing.Point(4, 24)
        Me.OGraph.Name = "OGraph"
        Me.OGraph.Size = New System.Drawing.Size(630, 446)
        Me.OGraph.TabIndex = 7
        Me.OGraph.Text = "OGraph"
        Me.OGraph.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_TabGrf
        '
        Me.TableLayoutPanel_TabGrf.ColumnCount = 1
        Me.TableLayoutPanel_TabGrf.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabGrf.Controls.Add(Me.Image1, 0, 0)
        Me.TableLayoutPanel_TabGrf.Controls.Add(Me.Panel5, 0, 1)
        Me.TableLayoutPanel_TabGrf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabGrf.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_TabGrf.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel_TabGrf.Name = "TableLayoutPanel_TabGrf"
        Me.TableLayoutPanel_TabGrf.RowCount = 2
        Me.TableLayoutPanel_TabGrf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabGrf.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabGrf.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_TabGrf.Size = New System.Drawing.Size(630, 446)
        Me.TableLayoutPanel_TabGrf.TabIndex = 2
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Image1.Location = New System.Drawing.Point(4, 4)
        Me.Image1.Margin = New System.Windows.Forms.Padding(4)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(622, 408)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 6
        Me.Image1.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ToolStrip_Graph)
        Me.Panel5.Controls.Add(Me.Panel1a)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(4, 416)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(622, 30)
        Me.Panel5.TabIndex = 7
        '
        'ToolStrip_Graph
        '
        Me.ToolStrip_Graph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip_Graph.AutoSize = False
        Me.ToolStrip_Graph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip_Graph.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Graph.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ToolStrip_Graph.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Graph.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip_Graph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Graph_ToClipboard, Me.Tool_Graph_ToXL, Me.Tool_Graph_Close})
        Me.ToolStrip_Graph.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip_Graph.Location = New System.Drawing.Point(518, 0)
        Me.ToolStrip_Graph.Name = "ToolStrip_Graph"
        Me.ToolStrip_Graph.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip_Graph.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Graph.Size = New System.Drawing.Size(174, 34)
        Me.ToolStrip_Graph.TabIndex = 12
        Me.ToolStrip_Graph.Text = "ToolStrip_Graph"
        '
        'Tool_Graph_ToClipboard
        '
        Me.Tool_Graph_ToClipboard.AutoSize = False
        Me.Tool_Graph_ToClipboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Graph_ToClipboard.Image = CType(resources.GetObject("Tool_Graph_ToClipboard.Image"), System.Drawing.Image)
        Me.Tool_Graph_ToClipboard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Graph_ToClipboard.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Graph_ToClipboard.Name = "Tool_Graph_ToClipboard"
        Me.Tool_Graph_ToClipboard.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Graph_ToClipboard.Text = "Copy to Clipboard"
        '
        'Tool_Graph_ToXL
        '
        Me.Tool_Graph_ToXL.AutoSize = False
        Me.Tool_Graph_ToXL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Graph_ToXL.Image = CType(resources.GetObject("Tool_Graph_ToXL.Image"), System.Drawing.Image)
        Me.Tool_Graph_ToXL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Tool_Graph_ToXL.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Graph_ToXL.Name = "Tool_Graph_ToXL"
        Me.Tool_Graph_ToXL.Size = New System.Drawing.Size(28, 28)
        Me.Tool_Graph_ToXL.Text = "Send to Excel"
        Me.Tool_Graph_ToXL.ToolTipText = "Send to Excel"
        '
        'Tool_Graph_Close
        '
        Me.Tool_Graph_Close.AutoSize = False
        Me.Tool_Graph_Close.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tool_Graph_Close.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Tool_Graph_Close.Image = CType(resources.GetObject("Tool_Graph_Close.Image"), System.Drawing.Image)
        Me.Tool_Graph_Close.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tool_Graph_Close.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Tool_Graph_Close.Name = "Tool_Graph_Close"
        Me.Tool_Graph_Close.Size = New System.Drawing.Size(25, 22)
        Me.Tool_Graph_Close.Text = "Back"
        Me.Tool_Graph_Close.ToolTipText = "Close"
        '
        'Panel1a
        '
        Me.Panel1a.Controls.Add(Me.cmdReset_1)
        Me.Panel1a.Controls.Add(Me.cmdReset_0)
        Me.Panel1a.Controls.Add(Me.cmdHelp)
        Me.Panel1a.Controls.Add(Me.cmdOptions)
        Me.Panel1a.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1a.Location = New System.Drawing.Point(0, 0)
        Me.Panel1a.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1a.Name = "Panel1a"
        Me.Panel1a.Size = New System.Drawing.Size(455, 30)
        Me.Panel1a.TabIndex = 11
        '
        'cmdReset_1
        '
        Me.cmdReset_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdReset_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset_1.Location = New System.Drawing.Point(297, 0)
        Me.cmdReset_1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReset_1.Name = "cmdReset_1"
        Me.cmdReset_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset_1.Size = New System.Drawing.Size(147, 28)
        Me.cmdReset_1.TabIndex = 8
        Me.cmdReset_1.Text = "Reset to last saved"
        Me.cmdReset_1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdReset_1.UseVisualStyleBackColor = False
        '
        'cmdReset_0
        '
        Me.cmdReset_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdReset_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset_0.Location = New System.Drawing.Point(155, 0)
        Me.cmdReset_0.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReset_0.Name = "cmdReset_0"
        Me.cmdReset_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset_0.Size = New System.Drawing.Size(133, 28)
        Me.cmdReset_0.TabIndex = 7
        Me.cmdReset_0.Text = "Reset to default"
        Me.cmdReset_0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdReset_0.UseVisualStyleBackColor = False
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(85, 0)
        Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(55, 28)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdHelp.UseVisualStyleBackColor = False
        Me.cmdHelp.Visible = False
        '
        'cmdOptions
        '
        Me.cmdOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOptions.Location = New System.Drawing.Point(0, 0)
        Me.cmdOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(79, 28)
        Me.cmdOptions.TabIndex = 6
        Me.cmdOptions.Text = "Options"
        Me.cmdOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdOptions.UseVisualStyleBackColor = False
        '
        'pnlFooter
        '
        Me.pnlFooter.AutoSize = True
        Me.pnlFooter.Controls.Add(Me.pnlProgressbar)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Location = New System.Drawing.Point(0, 478)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(646, 16)
        Me.pnlFooter.TabIndex = 15
        '
        'pnlProgressbar
        '
        Me.pnlProgressbar.Controls.Add(Me.ProgressBar)
        Me.pnlProgressbar.Controls.Add(Me.Label1)
        Me.pnlProgressbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProgressbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgressbar.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgressbar.Name = "pnlProgressbar"
        Me.pnlProgressbar.Size = New System.Drawing.Size(350, 16)
        Me.pnlProgressbar.TabIndex = 3
        Me.pnlProgressbar.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(128, 3)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(200, 8)
        Me.ProgressBar.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, -3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "Generating Excel"
        Me.Label1.Text = "Generating Excel"
        '
        'pnlNavigate
        '
        Me.pnlNavigate.Controls.Add(Me.pnlNavButtons)
        Me.pnlNavigate.Controls.Add(Me.btnHelp)
        Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNavigate.Location = New System.Drawing.Point(3, 500)
        Me.pnlNavigate.Name = "pnlNavigate"
        Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(3, 2, 3, 1)
        Me.pnlNavigate.Size = New System.Drawing.Size(640, 33)
        Me.pnlNavigate.TabIndex = 19
        '
        'pnlNavButtons
        '
        Me.pnlNavButtons.Controls.Add(Me.lblRptType)
        Me.pnlNavButtons.Controls.Add(Me.btnCancel)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlNavButtons.Location = New System.Drawing.Point(267, 2)
        Me.pnlNavButtons.Name = "pnlNavButtons"
        Me.pnlNavButtons.Size = New System.Drawing.Size(370, 30)
        Me.pnlNavButtons.TabIndex = 17
        '
        'lblRptType
        '
        Me.lblRptType.Location = New System.Drawing.Point(105, 4)
        Me.lblRptType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRptType.Name = "lblRptType"
        Me.lblRptType.Size = New System.Drawing.Size(50, 26)
        Me.lblRptType.TabIndex = 18
        Me.lblRptType.Text = "lblRptType"
        Me.lblRptType.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Location = New System.Drawing.Point(162, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(100, 30)
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNext.Location = New System.Drawing.Point(270, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.TabIndex = 16
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHelp.Location = New System.Drawing.Point(3, 2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 30)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'lblBar
        '
        Me.lblBar.AutoSize = True
        Me.lblBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBar.Location = New System.Drawing.Point(3, 494)
        Me.lblBar.Name = "lblBar"
        Me.lblBar.Size = New System.Drawing.Size(640, 3)
        Me.lblBar.TabIndex = 20
        Me.lblBar.Text = "Label4"
        '
        'ImpCrv_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(646, 536)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "ImpCrv_form"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Improvement Curve Estimation"
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.TableLayoutPanel_Form.PerformLayout()
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage_Data.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2.ResumeLayout(False)
        Me.TableLayoutPanel_Tab2.PerformLayout()
        CType(Me.spdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSpread.ResumeLayout(False)
        CType(Me.spdData_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Results.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlChechBoxes.ResumeLayout(False)
        Me.pnlChechBoxes.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.TabPage_Specs.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.PerformLayout()
        Me.Panel_1_1.ResumeLayout(False)
        Me.grpbx_UnitPreceding.ResumeLayout(False)
        Me.grpbx_UnitPreceding.PerformLayout()
        Me.pnl_LotsBeforeAfter.ResumeLayout(False)
        Me.pnl_LotsBeforeAfter.PerformLayout()
        CType(Me.DataGridView_Lots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_DesignChangeSpecs.ResumeLayout(False)
        Me.grpbx_DesignChangeDetails.ResumeLayout(False)
        Me.grpbx_DesignChangeDetails.PerformLayout()
        Me.pnlAddedHours.ResumeLayout(False)
        Me.pnlAddedHours.PerformLayout()
        Me.pnlUnChgdHours.ResumeLayout(False)
        Me.pnlUnChgdHours.PerformLayout()
        Me.pnlOrigHours.ResumeLayout(False)
        Me.pnlOrigHours.PerformLayout()
        Me.pnlDeletedWork.ResumeLayout(False)
        Me.pnlDeletedWork.PerformLayout()
        Me.pnlAddedWork.ResumeLayout(False)
        Me.pnlAddedWork.PerformLayout()
        Me.OGenrl.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.ToolStrip_Show.PerformLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OProj.ResumeLayout(False)
        Me.TableLayoutPanel_TabOPrj.ResumeLayout(False)
        Me.TableLayoutPanel_TabOPrj.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ToolStrip_Proj.ResumeLayout(False)
        Me.ToolStrip_Proj.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        CType(Me.spdShow_Proj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Proj_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.pnlDecPnts.ResumeLayout(False)
        Me.pnlDecPnts.PerformLayout()
        Me.OGraph.ResumeLayout(False)
        Me.TableLayoutPanel_TabGrf.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.ToolStrip_Graph.ResumeLayout(False)
        Me.ToolStrip_Graph.PerformLayout()
        Me.Panel1a.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
