Partial Class Regress_form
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
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RegressionInput")
        Dim CurrencyCellType1 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RegressionInputColHeaders")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CurrencyCellType2 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType3 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType4 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType5 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType6 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType7 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim BevelBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim BevelBorder2 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim CompoundBorder1 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder1, BevelBorder2)
        Dim BevelBorder3 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim BevelBorder4 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim CompoundBorder2 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder3, BevelBorder4)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Regress_form))
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim BevelBorder5 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim BevelBorder6 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim CompoundBorder3 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder5, BevelBorder6)
        Dim BevelBorder7 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim BevelBorder8 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim CompoundBorder4 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder7, BevelBorder8)

        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.DataTab = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab0 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.lblTab2 = New System.Windows.Forms.Label()
        Me.pnlNumVars = New System.Windows.Forms.Panel()
        Me.btnNumVarsOK = New System.Windows.Forms.Button()
        Me.lblNumOfIndepVars = New System.Windows.Forms.Label()
        Me.UpDown_NumberIndepedentVars = New System.Windows.Forms.NumericUpDown()
        Me.lblEdit_2 = New System.Windows.Forms.Label()
        Me.lblEdit_1 = New System.Windows.Forms.Label()
        Me.ResultsTab = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlChechBoxes = New System.Windows.Forms.Panel()
        Me.chkIndVar_5 = New System.Windows.Forms.CheckBox()
        Me.chkIndVar_4 = New System.Windows.Forms.CheckBox()
        Me.chkIndVar_3 = New System.Windows.Forms.CheckBox()
        Me.chkIndVar_2 = New System.Windows.Forms.CheckBox()
        Me.chkIndVar_1 = New System.Windows.Forms.CheckBox()
        Me.chkIndVar_0 = New System.Windows.Forms.CheckBox()
        Me.lblTab3 = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnProj = New System.Windows.Forms.Button()
        Me.btnShowPctDiff = New System.Windows.Forms.Button()
        Me.btnShowGraph = New System.Windows.Forms.Button()
        Me.btnShowRegrResults = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fmeChooseCrv = New System.Windows.Forms.GroupBox()
        Me.optCrvType_0 = New System.Windows.Forms.RadioButton()
        Me.optCrvType_2 = New System.Windows.Forms.RadioButton()
        Me.optCrvType_1 = New System.Windows.Forms.RadioButton()
        Me.btnShowCorrCoeff = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblNote_OGenrl = New System.Windows.Forms.Label()
        Me.ToolStrip_Show = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.chkKtrProj = New System.Windows.Forms.CheckBox()
        Me.chkPredIntvl = New System.Windows.Forms.CheckBox()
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
        Me.lblTab1 = New System.Windows.Forms.Label()
        Me.fmeNumVar = New System.Windows.Forms.GroupBox()
        Me.lblNumVar = New System.Windows.Forms.Label()
        Me.txtNumVar = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.DataTab.SuspendLayout()
        Me.TableLayoutPanel_Tab0.SuspendLayout()
        CType(Me.spdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSpread.SuspendLayout()
        CType(Me.spdData_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNumVars.SuspendLayout()
        CType(Me.UpDown_NumberIndepedentVars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResultsTab.SuspendLayout()
        Me.TableLayoutPanel_Tab1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlChechBoxes.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fmeChooseCrv.SuspendLayout()
        Me.OGenrl.SuspendLayout()
        Me.TableLayoutPanel_TabOGen.SuspendLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        Me.ToolStrip_Show.SuspendLayout()
        Me.OProj.SuspendLayout()
        Me.TableLayoutPanel_TabOPrj.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.ToolStrip_Proj.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.spdShow_Proj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Proj_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel11.SuspendLayout()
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
        Me.lblMask.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMask.Name = "lblMask"
        Me.lblMask.Size = New System.Drawing.Size(638, 2)
        Me.lblMask.TabIndex = 11
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl.Controls.Add(Me.DataTab)
        Me.TabControl.Controls.Add(Me.ResultsTab)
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
        'DataTab
        '
        Me.DataTab.Controls.Add(Me.TableLayoutPanel_Tab0)
        Me.DataTab.Location = New System.Drawing.Point(4, 24)
        Me.DataTab.Margin = New System.Windows.Forms.Padding(4)
        Me.DataTab.Name = "DataTab"
        Me.DataTab.Padding = New System.Windows.Forms.Padding(4)
        Me.DataTab.Size = New System.Drawing.Size(630, 446)
        Me.DataTab.TabIndex = 2
        Me.DataTab.Tag = "Data entry and edit"
        Me.DataTab.Text = "Data"
        Me.DataTab.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab0
        '
        Me.TableLayoutPanel_Tab0.ColumnCount = 1
        Me.TableLayoutPanel_Tab0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.spdData, 0, 4)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.lblTab2, 0, 0)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.pnlNumVars, 0, 1)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.lblEdit_2, 0, 3)
        Me.TableLayoutPanel_Tab0.Controls.Add(Me.lblEdit_1, 0, 2)
        Me.TableLayoutPanel_Tab0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab0.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel_Tab0.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel_Tab0.Name = "TableLayoutPanel_Tab0"
        Me.TableLayoutPanel_Tab0.RowCount = 5
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Tab0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab0.Size = New System.Drawing.Size(622, 438)
        Me.TableLayoutPanel_Tab0.TabIndex = 0
        '
        'spdData
        '
        Me.spdData.AccessibleDescription = "spdData, Sheet1, Row 0, Column 0, Describe Y here"
        Me.spdData.ContextMenuStrip = Me.ContextMenuSpread
        Me.spdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdData.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdData.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.spdData.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdData.HorizontalScrollBar.Name = ""
        Me.spdData.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdData.HorizontalScrollBar.TabIndex = 34
        Me.spdData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdData.Location = New System.Drawing.Point(4, 128)
        Me.spdData.Margin = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.spdData.Name = "spdData"
        NamedStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType1.DecimalPlaces = 6
        CurrencyCellType1.EnableSubEditor = False
        CurrencyCellType1.FixedPoint = False
        CurrencyCellType1.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType1.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType1.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType1.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType1.Separator = ","
        CurrencyCellType1.ShowCurrencySymbol = False
        CurrencyCellType1.ShowSeparator = True
        NamedStyle1.CellType = CurrencyCellType1
        NamedStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = CurrencyCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        NamedStyle2.BackColor = System.Drawing.Color.NavajoWhite
        TextCellType1.EnableSubEditor = False
        TextCellType1.Multiline = True
        TextCellType1.WordWrap = True
        NamedStyle2.CellType = TextCellType1
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType1
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdData.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.spdData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdData_Sheet1})
        Me.spdData.Size = New System.Drawing.Size(614, 310)
        Me.spdData.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdData.TabIndex = 1
        Me.spdData.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdData.VerticalScrollBar.Name = ""
        Me.spdData.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdData.VerticalScrollBar.TabIndex = 35
        Me.spdData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdData.VisualStyles = FarPoint.Win.VisualStyles.Auto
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
        Me.spdData_Sheet1.ColumnCount = 6
        Me.spdData_Sheet1.RowCount = 5
        Me.spdData_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.spdData_Sheet1.Cells.Get(0, 0).CellType = TextCellType2
        Me.spdData_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 0).Value = "Describe Y here"
        Me.spdData_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(0, 1).CellType = TextCellType3
        Me.spdData_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 1).Value = "Describe X1 here"
        Me.spdData_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(0, 2).CellType = TextCellType4
        Me.spdData_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 2).Value = "Describe X2 here"
        Me.spdData_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(0, 3).CellType = TextCellType5
        Me.spdData_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 3).Value = "Describe X3 here"
        Me.spdData_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(0, 4).CellType = TextCellType6
        Me.spdData_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 4).Value = "Describe X4 here"
        Me.spdData_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(0, 5).CellType = TextCellType7
        Me.spdData_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdData_Sheet1.Cells.Get(0, 5).Value = "Describe X5 here"
        Me.spdData_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.spdData_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Dependent Variable " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Y)"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Independent Variable 1 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X1)"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Independent Variable 2 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X2)"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Independent Variable 3 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X3)"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Independent Variable 4 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X4)"
        Me.spdData_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "Independent Variable 5 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X5)"
        Me.spdData_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.ColumnHeader.Rows.Get(0).Height = 70.0!
        Me.spdData_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType2.DecimalPlaces = 6
        CurrencyCellType2.EnableSubEditor = False
        CurrencyCellType2.FixedPoint = False
        CurrencyCellType2.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType2.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType2.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType2.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType2.Separator = ","
        CurrencyCellType2.ShowCurrencySymbol = False
        CurrencyCellType2.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(0).CellType = CurrencyCellType2
        Me.spdData_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(0).Label = "Dependent Variable " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Y)"
        Me.spdData_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(0).Width = 125.0!
        Me.spdData_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType3.DecimalPlaces = 6
        CurrencyCellType3.EnableSubEditor = False
        CurrencyCellType3.FixedPoint = False
        CurrencyCellType3.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType3.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType3.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType3.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType3.Separator = ","
        CurrencyCellType3.ShowCurrencySymbol = False
        CurrencyCellType3.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(1).CellType = CurrencyCellType3
        Me.spdData_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(1).Label = "Independent Variable 1 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X1)"
        Me.spdData_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(1).Width = 125.0!
        Me.spdData_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType4.DecimalPlaces = 6
        CurrencyCellType4.EnableSubEditor = False
        CurrencyCellType4.FixedPoint = False
        CurrencyCellType4.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType4.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType4.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType4.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType4.Separator = ","
        CurrencyCellType4.ShowCurrencySymbol = False
        CurrencyCellType4.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(2).CellType = CurrencyCellType4
        Me.spdData_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(2).Label = "Independent Variable 2 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X2)"
        Me.spdData_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(2).Width = 125.0!
        Me.spdData_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType5.DecimalPlaces = 6
        CurrencyCellType5.EnableSubEditor = False
        CurrencyCellType5.FixedPoint = False
        CurrencyCellType5.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType5.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType5.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType5.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType5.Separator = ","
        CurrencyCellType5.ShowCurrencySymbol = False
        CurrencyCellType5.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(3).CellType = CurrencyCellType5
        Me.spdData_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(3).Label = "Independent Variable 3 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X3)"
        Me.spdData_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(3).Width = 125.0!
        Me.spdData_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType6.DecimalPlaces = 6
        CurrencyCellType6.EnableSubEditor = False
        CurrencyCellType6.FixedPoint = False
        CurrencyCellType6.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType6.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType6.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType6.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType6.Separator = ","
        CurrencyCellType6.ShowCurrencySymbol = False
        CurrencyCellType6.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(4).CellType = CurrencyCellType6
        Me.spdData_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(4).Label = "Independent Variable 4 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X4)"
        Me.spdData_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(4).Width = 125.0!
        Me.spdData_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType7.DecimalPlaces = 6
        CurrencyCellType7.EnableSubEditor = False
        CurrencyCellType7.FixedPoint = False
        CurrencyCellType7.MaximumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, 393216})
        CurrencyCellType7.MinimumValue = New Decimal(New Integer() {1661992959, 1808227885, 5, -2147090432})
        CurrencyCellType7.NegativeFormat = FarPoint.Win.Spread.CellType.CurrencyNegativeFormat.SymbolLeadingWithinParentheses
        CurrencyCellType7.PositiveFormat = FarPoint.Win.Spread.CellType.CurrencyPositiveFormat.SymbolLeading
        CurrencyCellType7.Separator = ","
        CurrencyCellType7.ShowCurrencySymbol = False
        CurrencyCellType7.ShowSeparator = True
        Me.spdData_Sheet1.Columns.Get(5).CellType = CurrencyCellType7
        Me.spdData_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdData_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdData_Sheet1.Columns.Get(5).Label = "Independent Variable 5 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(X5)"
        Me.spdData_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdData_Sheet1.Columns.Get(5).Width = 125.0!
        Me.spdData_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdData_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdData_Sheet1.RowHeader.AutoTextIndex = 0
        Me.spdData_Sheet1.RowHeader.Cells.Get(0, 0).Value = " "
        Me.spdData_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdData_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.RowHeader.Columns.Get(0).Width = 48.0!
        Me.spdData_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.spdData_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdData_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.spdData_Sheet1.StartingRowNumber = 0
        Me.spdData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblTab2
        '
        Me.lblTab2.AutoSize = True
        Me.lblTab2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTab2.Location = New System.Drawing.Point(4, 0)
        Me.lblTab2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTab2.Name = "lblTab2"
        Me.lblTab2.Size = New System.Drawing.Size(408, 20)
        Me.lblTab2.TabIndex = 0
        Me.lblTab2.Text = "First, since this is a new application, specify the following:"
        '
        'pnlNumVars
        '
        Me.pnlNumVars.Controls.Add(Me.btnNumVarsOK)
        Me.pnlNumVars.Controls.Add(Me.lblNumOfIndepVars)
        Me.pnlNumVars.Controls.Add(Me.UpDown_NumberIndepedentVars)
        Me.pnlNumVars.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNumVars.Location = New System.Drawing.Point(4, 28)
        Me.pnlNumVars.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlNumVars.Name = "pnlNumVars"
        Me.pnlNumVars.Size = New System.Drawing.Size(614, 33)
        Me.pnlNumVars.TabIndex = 2
        '
        'btnNumVarsOK
        '
        Me.btnNumVarsOK.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNumVarsOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnNumVarsOK.Location = New System.Drawing.Point(0, 0)
        Me.btnNumVarsOK.Name = "btnNumVarsOK"
        Me.btnNumVarsOK.Size = New System.Drawing.Size(40, 33)
        Me.btnNumVarsOK.TabIndex = 3
        Me.btnNumVarsOK.Text = "OK"
        Me.btnNumVarsOK.UseVisualStyleBackColor = True
        Me.btnNumVarsOK.Visible = False
        '
        'lblNumOfIndepVars
        '
        Me.lblNumOfIndepVars.AutoSize = True
        Me.lblNumOfIndepVars.Location = New System.Drawing.Point(110, 6)
        Me.lblNumOfIndepVars.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.lblNumOfIndepVars.Name = "lblNumOfIndepVars"
        Me.lblNumOfIndepVars.Size = New System.Drawing.Size(342, 20)
        Me.lblNumOfIndepVars.TabIndex = 2
        Me.lblNumOfIndepVars.Text = "Number of Independent Variables (X's)  (1 to 5)"
        '
        'UpDown_NumberIndepedentVars
        '
        Me.UpDown_NumberIndepedentVars.Location = New System.Drawing.Point(44, 4)
        Me.UpDown_NumberIndepedentVars.Margin = New System.Windows.Forms.Padding(4)
        Me.UpDown_NumberIndepedentVars.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UpDown_NumberIndepedentVars.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_NumberIndepedentVars.Name = "UpDown_NumberIndepedentVars"
        Me.UpDown_NumberIndepedentVars.Size = New System.Drawing.Size(56, 26)
        Me.UpDown_NumberIndepedentVars.TabIndex = 1
        Me.UpDown_NumberIndepedentVars.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblEdit_2
        '
        Me.lblEdit_2.AutoSize = True
        Me.lblEdit_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblEdit_2.Location = New System.Drawing.Point(18, 86)
        Me.lblEdit_2.Margin = New System.Windows.Forms.Padding(18, 1, 3, 3)
        Me.lblEdit_2.Name = "lblEdit_2"
        Me.lblEdit_2.Size = New System.Drawing.Size(491, 35)
        Me.lblEdit_2.TabIndex = 3
        Me.lblEdit_2.Text = "Right-click on a cell for edit menu options." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To " & _
    "add a new row, set focus on the lowest rightmost cell and press Enter."
        '
        'lblEdit_1
        '
        Me.lblEdit_1.AutoSize = True
        Me.lblEdit_1.Location = New System.Drawing.Point(3, 65)
        Me.lblEdit_1.Name = "lblEdit_1"
        Me.lblEdit_1.Size = New System.Drawing.Size(395, 20)
        Me.lblEdit_1.TabIndex = 4
        Me.lblEdit_1.Text = "Second, enter / edit the data in the spreadsheet below."
        '
        'ResultsTab
        '
        Me.ResultsTab.Controls.Add(Me.TableLayoutPanel_Tab1)
        Me.ResultsTab.Location = New System.Drawing.Point(4, 24)
        Me.ResultsTab.Margin = New System.Windows.Forms.Padding(4)
        Me.ResultsTab.Name = "ResultsTab"
        Me.ResultsTab.Size = New System.Drawing.Size(630, 446)
        Me.ResultsTab.TabIndex = 4
        Me.ResultsTab.Tag = "Regression design and results"
        Me.ResultsTab.Text = "Results"
        Me.ResultsTab.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab1
        '
        Me.TableLayoutPanel_Tab1.ColumnCount = 3
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 143.0!))
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Panel3, 1, 2)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblTab3, 1, 1)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.pnlButtons, 0, 4)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel_Tab1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel_Tab1.Name = "TableLayoutPanel_Tab1"
        Me.TableLayoutPanel_Tab1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.TableLayoutPanel_Tab1.RowCount = 6
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 226.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Size = New System.Drawing.Size(630, 449)
        Me.TableLayoutPanel_Tab1.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Location = New System.Drawing.Point(157, 67)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(461, 216)
        Me.Panel3.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlChechBoxes)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.GroupBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(461, 216)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select independent variables to include in the analysis:"
        '
        'pnlChechBoxes
        '
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_5)
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_4)
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_3)
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_2)
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_1)
        Me.pnlChechBoxes.Controls.Add(Me.chkIndVar_0)
        Me.pnlChechBoxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChechBoxes.Location = New System.Drawing.Point(4, 20)
        Me.pnlChechBoxes.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlChechBoxes.Name = "pnlChechBoxes"
        Me.pnlChechBoxes.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.pnlChechBoxes.Size = New System.Drawing.Size(453, 192)
        Me.pnlChechBoxes.TabIndex = 16
        '
        'chkIndVar_5
        '
        Me.chkIndVar_5.AutoSize = True
        Me.chkIndVar_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkIndVar_5.Location = New System.Drawing.Point(10, 158)
        Me.chkIndVar_5.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_5.Name = "chkIndVar_5"
        Me.chkIndVar_5.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_5.TabIndex = 21
        Me.chkIndVar_5.Text = "IndVar_5"
        Me.chkIndVar_5.UseVisualStyleBackColor = True
        '
        'chkIndVar_4
        '
        Me.chkIndVar_4.AutoSize = True
        Me.chkIndVar_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkIndVar_4.Location = New System.Drawing.Point(10, 121)
        Me.chkIndVar_4.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_4.Name = "chkIndVar_4"
        Me.chkIndVar_4.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_4.TabIndex = 20
        Me.chkIndVar_4.Text = "IndVar_4"
        Me.chkIndVar_4.UseVisualStyleBackColor = True
        '
        'chkIndVar_3
        '
        Me.chkIndVar_3.AutoSize = True
        Me.chkIndVar_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkIndVar_3.Location = New System.Drawing.Point(10, 86)
        Me.chkIndVar_3.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_3.Name = "chkIndVar_3"
        Me.chkIndVar_3.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_3.TabIndex = 19
        Me.chkIndVar_3.Text = "IndVar_3"
        Me.chkIndVar_3.UseVisualStyleBackColor = True
        '
        'chkIndVar_2
        '
        Me.chkIndVar_2.AutoSize = True
        Me.chkIndVar_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkIndVar_2.Location = New System.Drawing.Point(10, 51)
        Me.chkIndVar_2.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_2.Name = "chkIndVar_2"
        Me.chkIndVar_2.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_2.TabIndex = 18
        Me.chkIndVar_2.Text = "IndVar_2"
        Me.chkIndVar_2.UseVisualStyleBackColor = True
        '
        'chkIndVar_1
        '
        Me.chkIndVar_1.AutoSize = True
        Me.chkIndVar_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.chkIndVar_1.Location = New System.Drawing.Point(10, 15)
        Me.chkIndVar_1.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_1.Name = "chkIndVar_1"
        Me.chkIndVar_1.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_1.TabIndex = 17
        Me.chkIndVar_1.Text = "IndVar_1"
        Me.chkIndVar_1.UseVisualStyleBackColor = True
        '
        'chkIndVar_0
        '
        Me.chkIndVar_0.AutoSize = True
        Me.chkIndVar_0.Checked = True
        Me.chkIndVar_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndVar_0.Enabled = False
        Me.chkIndVar_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkIndVar_0.Location = New System.Drawing.Point(362, 4)
        Me.chkIndVar_0.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndVar_0.Name = "chkIndVar_0"
        Me.chkIndVar_0.Size = New System.Drawing.Size(84, 22)
        Me.chkIndVar_0.TabIndex = 16
        Me.chkIndVar_0.Text = "IndVar_0"
        Me.chkIndVar_0.UseVisualStyleBackColor = True
        Me.chkIndVar_0.Visible = False
        '
        'lblTab3
        '
        Me.lblTab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTab3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTab3.Location = New System.Drawing.Point(159, 15)
        Me.lblTab3.Margin = New System.Windows.Forms.Padding(12, 5, 4, 0)
        Me.lblTab3.Name = "lblTab3"
        Me.lblTab3.Size = New System.Drawing.Size(462, 47)
        Me.lblTab3.TabIndex = 10
        Me.lblTab3.Text = "Select independent variables and curve type (when they are options).  To the left" & _
    ", click for a data summary."
        '
        'pnlButtons
        '
        Me.pnlButtons.AutoSize = True
        Me.pnlButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel_Tab1.SetColumnSpan(Me.pnlButtons, 2)
        Me.pnlButtons.Controls.Add(Me.btnProj)
        Me.pnlButtons.Controls.Add(Me.btnShowPctDiff)
        Me.pnlButtons.Controls.Add(Me.btnShowGraph)
        Me.pnlButtons.Controls.Add(Me.btnShowRegrResults)
        Me.pnlButtons.Location = New System.Drawing.Point(79, 353)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(75, 0, 0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(475, 88)
        Me.pnlButtons.TabIndex = 14
        '
        'btnProj
        '
        Me.btnProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnProj.Location = New System.Drawing.Point(375, 0)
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
        Me.btnShowPctDiff.Location = New System.Drawing.Point(250, 0)
        Me.btnShowPctDiff.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowPctDiff.Name = "btnShowPctDiff"
        Me.btnShowPctDiff.Size = New System.Drawing.Size(100, 88)
        Me.btnShowPctDiff.TabIndex = 7
        Me.btnShowPctDiff.Text = "Show Percent Differences"
        Me.btnShowPctDiff.UseVisualStyleBackColor = True
        '
        'btnShowGraph
        '
        Me.btnShowGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnShowGraph.Location = New System.Drawing.Point(125, 0)
        Me.btnShowGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowGraph.Name = "btnShowGraph"
        Me.btnShowGraph.Size = New System.Drawing.Size(100, 88)
        Me.btnShowGraph.TabIndex = 6
        Me.btnShowGraph.Text = "Graph Equation and Data"
        Me.btnShowGraph.UseVisualStyleBackColor = True
        '
        'btnShowRegrResults
        '
        Me.btnShowRegrResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnShowRegrResults.Location = New System.Drawing.Point(0, 0)
        Me.btnShowRegrResults.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowRegrResults.Name = "btnShowRegrResults"
        Me.btnShowRegrResults.Size = New System.Drawing.Size(100, 88)
        Me.btnShowRegrResults.TabIndex = 5
        Me.btnShowRegrResults.Text = "Show Results" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Statistics"
        Me.btnShowRegrResults.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fmeChooseCrv)
        Me.Panel2.Controls.Add(Me.btnShowCorrCoeff)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(9, 15)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(5, 5, 10, 5)
        Me.Panel2.Name = "Panel2"
        Me.TableLayoutPanel_Tab1.SetRowSpan(Me.Panel2, 2)
        Me.Panel2.Size = New System.Drawing.Size(128, 268)
        Me.Panel2.TabIndex = 5
        '
        'fmeChooseCrv
        '
        Me.fmeChooseCrv.Controls.Add(Me.optCrvType_0)
        Me.fmeChooseCrv.Controls.Add(Me.optCrvType_2)
        Me.fmeChooseCrv.Controls.Add(Me.optCrvType_1)
        Me.fmeChooseCrv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fmeChooseCrv.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.fmeChooseCrv.Location = New System.Drawing.Point(0, 90)
        Me.fmeChooseCrv.Margin = New System.Windows.Forms.Padding(0)
        Me.fmeChooseCrv.Name = "fmeChooseCrv"
        Me.fmeChooseCrv.Padding = New System.Windows.Forms.Padding(4)
        Me.fmeChooseCrv.Size = New System.Drawing.Size(128, 177)
        Me.fmeChooseCrv.TabIndex = 7
        Me.fmeChooseCrv.TabStop = False
        Me.fmeChooseCrv.Text = "Choose curve type"
        '
        'optCrvType_0
        '
        Me.optCrvType_0.AutoSize = True
        Me.optCrvType_0.Checked = True
        Me.optCrvType_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optCrvType_0.Location = New System.Drawing.Point(5, 40)
        Me.optCrvType_0.Margin = New System.Windows.Forms.Padding(4)
        Me.optCrvType_0.Name = "optCrvType_0"
        Me.optCrvType_0.Size = New System.Drawing.Size(92, 38)
        Me.optCrvType_0.TabIndex = 4
        Me.optCrvType_0.TabStop = True
        Me.optCrvType_0.Text = "Y = a + bX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (linear)"
        Me.optCrvType_0.UseVisualStyleBackColor = True
        '
        'optCrvType_2
        '
        Me.optCrvType_2.AutoSize = True
        Me.optCrvType_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvType_2.Location = New System.Drawing.Point(5, 130)
        Me.optCrvType_2.Margin = New System.Windows.Forms.Padding(4)
        Me.optCrvType_2.Name = "optCrvType_2"
        Me.optCrvType_2.Size = New System.Drawing.Size(99, 40)
        Me.optCrvType_2.TabIndex = 6
        Me.optCrvType_2.Text = "Y = a (X^b)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (power)"
        Me.optCrvType_2.UseVisualStyleBackColor = True
        '
        'optCrvType_1
        '
        Me.optCrvType_1.AutoSize = True
        Me.optCrvType_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optCrvType_1.Location = New System.Drawing.Point(5, 85)
        Me.optCrvType_1.Margin = New System.Windows.Forms.Padding(4)
        Me.optCrvType_1.Name = "optCrvType_1"
        Me.optCrvType_1.Size = New System.Drawing.Size(114, 40)
        Me.optCrvType_1.TabIndex = 5
        Me.optCrvType_1.Text = "Y = a (b^X)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (exponential)"
        Me.optCrvType_1.UseVisualStyleBackColor = True
        '
        'btnShowCorrCoeff
        '
        Me.btnShowCorrCoeff.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnShowCorrCoeff.Location = New System.Drawing.Point(15, 8)
        Me.btnShowCorrCoeff.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShowCorrCoeff.Name = "btnShowCorrCoeff"
        Me.btnShowCorrCoeff.Size = New System.Drawing.Size(100, 70)
        Me.btnShowCorrCoeff.TabIndex = 3
        Me.btnShowCorrCoeff.Text = "Show Data Summary, Correlations"
        Me.btnShowCorrCoeff.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.TableLayoutPanel_Tab1.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(49, 302)
        Me.Label3.Margin = New System.Windows.Forms.Padding(45, 14, 45, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(531, 41)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Click on the buttons below to view reports showing regression results and statist" & _
    "ics, to make projections and to create graphs"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Location = New System.Drawing.Point(4, 24)
        Me.OGenrl.Name = "OGenrl"
        Me.OGenrl.Size = New System.Drawing.Size(630, 446)
        Me.OGenrl.TabIndex = 7
        Me.OGenrl.Text = "OGenrl"
        Me.OGenrl.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_TabOGen
        '
        Me.TableLayoutPanel_TabOGen.ColumnCount = 3
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.spdShow, 1, 1)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.lbl_spdShow, 1, 0)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Label10, 2, 1)
        Me.TableLayoutPanel_TabOGen.Controls.Add(Me.Panel13, 1, 2)
        Me.TableLayoutPanel_TabOGen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_TabOGen.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel_TabOGen.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_TabOGen.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel_TabOGen.Name = "TableLayoutPanel_TabOGen"
        Me.TableLayoutPanel_TabOGen.RowCount = 3
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel_TabOGen.Size = New System.Drawing.Size(630, 446)
        Me.TableLayoutPanel_TabOGen.TabIndex = 2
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
        Me.spdShow.Size = New System.Drawing.Size(620, 366)
        Me.spdShow.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdShow.TabIndex = 4
        Me.spdShow.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow.VerticalScrollBar.Name = ""
        Me.spdShow.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.spdShow.VerticalScrollBar.TabIndex = 11
        Me.spdShow.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow.VisualStyles = FarPoint.Win.VisualStyles.Auto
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
        'lbl_spdShow
        '
        Me.lbl_spdShow.AutoEllipsis = True
        Me.lbl_spdShow.AutoSize = True
        Me.lbl_spdShow.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_spdShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_spdShow.Location = New System.Drawing.Point(9, 4)
        Me.lbl_spdShow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 7)
        Me.lbl_spdShow.Name = "lbl_spdShow"
        Me.lbl_spdShow.Size = New System.Drawing.Size(612, 36)
        Me.lbl_spdShow.TabIndex = 5
        Me.lbl_spdShow.Text = "title of report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reportage"
        Me.lbl_spdShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 47)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 69)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "lbl"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(629, 47)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "tag"
        Me.Label10.Visible = False
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.lblNote_OGenrl)
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(5, 413)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(620, 33)
        Me.Panel13.TabIndex = 9
        '
        'lblNote_OGenrl
        '
        Me.lblNote_OGenrl.AutoSize = True
        Me.lblNote_OGenrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNote_OGenrl.Location = New System.Drawing.Point(0, 0)
        Me.lblNote_OGenrl.Name = "lblNote_OGenrl"
        Me.lblNote_OGenrl.Size = New System.Drawing.Size(223, 18)
        Me.lblNote_OGenrl.TabIndex = 13
        Me.lblNote_OGenrl.Text = "Double-click on a column to sort" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStrip_Show
        '
        Me.ToolStrip_Show.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip_Show.AutoSize = False
        Me.ToolStrip_Show.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStrip_Show.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Show.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ToolStrip_Show.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Show.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip_Show.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Show_PrtPvw, Me.Tool_Show_Prt, Me.Tool_Show_ToXL, Me.Tool_Show_Close})
        Me.ToolStrip_Show.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip_Show.Location = New System.Drawing.Point(483, 1)
        Me.ToolStrip_Show.Name = "ToolStrip_Show"
        Me.ToolStrip_Show.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip_Show.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Show.Size = New System.Drawing.Size(133, 34)
        Me.ToolStrip_Show.TabIndex = 8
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
        'OProj
        '
        Me.OProj.Controls.Add(Me.TableLayoutPanel_TabOPrj)
        Me.OProj.Location = New System.Drawing.Point(4, 24)
        Me.OProj.Name = "OProj"
        Me.OProj.Size = New System.Drawing.Size(630, 446)
        Me.OProj.TabIndex = 0
        Me.OProj.Text = "OProj"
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
        Me.TableLayoutPanel_TabOPrj.Controls.Add(Me.Label5, 0, 1)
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
        Me.TableLayoutPanel_TabOPrj.TabIndex = 2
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
        Me.Panel7.Size = New System.Drawing.Size(176, 31)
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
        Me.Panel8.Anchor = System.Windows.Forms.AnchorStyles.Right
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
        Me.btnGraph_Proj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.btnSaveForGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.btnViewSaves.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.spdShow_Proj.AccessibleDescription = "spdShow, Sheet1, Row 0, Column 0, "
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
        Me.spdShow_Proj.Size = New System.Drawing.Size(620, 335)
        Me.spdShow_Proj.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdShow_Proj.TabIndex = 4
        Me.spdShow_Proj.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow_Proj.VerticalScrollBar.Name = ""
        Me.spdShow_Proj.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.spdShow_Proj.VerticalScrollBar.TabIndex = 11
        Me.spdShow_Proj.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow_Proj.VisualStyles = FarPoint.Win.VisualStyles.Auto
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
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 47)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1, 69)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "lbl"
        Me.Label5.Visible = False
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
        Me.Panel9.Controls.Add(Me.Panel11)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(9, 386)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(611, 21)
        Me.Panel9.TabIndex = 8
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.chkKtrProj)
        Me.Panel11.Controls.Add(Me.chkPredIntvl)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(326, 21)
        Me.Panel11.TabIndex = 2
        '
        'chkKtrProj
        '
        Me.chkKtrProj.AutoSize = True
        Me.chkKtrProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkKtrProj.Location = New System.Drawing.Point(156, 0)
        Me.chkKtrProj.Margin = New System.Windows.Forms.Padding(4)
        Me.chkKtrProj.Name = "chkKtrProj"
        Me.chkKtrProj.Size = New System.Drawing.Size(158, 21)
        Me.chkKtrProj.TabIndex = 6
        Me.chkKtrProj.Text = "&Input Proposal Value"
        Me.chkKtrProj.UseVisualStyleBackColor = True
        '
        'chkPredIntvl
        '
        Me.chkPredIntvl.AutoSize = True
        Me.chkPredIntvl.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkPredIntvl.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkPredIntvl.Location = New System.Drawing.Point(0, 0)
        Me.chkPredIntvl.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPredIntvl.Name = "chkPredIntvl"
        Me.chkPredIntvl.Size = New System.Drawing.Size(140, 21)
        Me.chkPredIntvl.TabIndex = 5
        Me.chkPredIntvl.Text = "Prediction Interval"
        Me.chkPredIntvl.UseVisualStyleBackColor = True
        '
        'OGraph
        '
        Me.OGraph.Controls.Add(Me.TableLayoutPanel_TabGrf)
        Me.OGraph.Location = New System.Drawing.Point(4, 24)
        Me.OGraph.Name = "OGraph"
        Me.OGraph.Size = New System.Drawing.Size(630, 446)
        Me.OGraph.TabIndex = 6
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
        Me.TableLayoutPanel_TabGrf.TabIndex = 1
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
        Me.ProgressBar.Location = New System.Drawing.Point(130, 4)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(200, 8)
        Me.ProgressBar.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 16)
        Me.Label1.TabIndex = 0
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
        Me.lblRptType.TabIndex = 7
        Me.lblRptType.Text = "lblRptType"
        Me.lblRptType.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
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
        Me.btnBack.Margin = New System.Windows.Forms.Padding(0)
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
        Me.btnNext.Margin = New System.Windows.Forms.Padding(0)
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
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0)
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
        '
        'lblTab1
        '
        Me.lblTab1.AutoSize = True
        Me.lblTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1.ForeColor = System.Drawing.Color.Navy
        Me.lblTab1.Location = New System.Drawing.Point(4, 0)
        Me.lblTab1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTab1.Name = "lblTab1"
        Me.lblTab1.Size = New System.Drawing.Size(614, 348)
        Me.lblTab1.TabIndex = 9
        '
        'fmeNumVar
        '
        Me.fmeNumVar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.fmeNumVar.Location = New System.Drawing.Point(123, 352)
        Me.fmeNumVar.Margin = New System.Windows.Forms.Padding(4)
        Me.fmeNumVar.Name = "fmeNumVar"
        Me.fmeNumVar.Padding = New System.Windows.Forms.Padding(4)
        Me.fmeNumVar.Size = New System.Drawing.Size(376, 80)
        Me.fmeNumVar.TabIndex = 8
        Me.fmeNumVar.TabStop = False
        '
        'lblNumVar
        '
        Me.lblNumVar.Location = New System.Drawing.Point(119, 29)
        Me.lblNumVar.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumVar.Name = "lblNumVar"
        Me.lblNumVar.Size = New System.Drawing.Size(254, 44)
        Me.lblNumVar.TabIndex = 0
        '
        'txtNumVar
        '
        Me.txtNumVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumVar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtNumVar.Location = New System.Drawing.Point(31, 31)
        Me.txtNumVar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumVar.MaxLength = 2
        Me.txtNumVar.Name = "txtNumVar"
        Me.txtNumVar.Size = New System.Drawing.Size(80, 23)
        Me.txtNumVar.TabIndex = 1
        Me.txtNumVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Regress_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(646, 536)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "Regress_form"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Regression"
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.TableLayoutPanel_Form.PerformLayout()
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.DataTab.ResumeLayout(False)
        Me.TableLayoutPanel_Tab0.ResumeLayout(False)
        Me.TableLayoutPanel_Tab0.PerformLayout()
        CType(Me.spdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSpread.ResumeLayout(False)
        CType(Me.spdData_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNumVars.ResumeLayout(False)
        Me.pnlNumVars.PerformLayout()
        CType(Me.UpDown_NumberIndepedentVars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResultsTab.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlChechBoxes.ResumeLayout(False)
        Me.pnlChechBoxes.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.fmeChooseCrv.ResumeLayout(False)
        Me.fmeChooseCrv.PerformLayout()
        Me.OGenrl.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.ToolStrip_Show.PerformLayout()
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
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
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
