Partial Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim CurrencyCellType1 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim namedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DescFieldStyle")
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim InputMap3 As FarPoint.Win.Spread.InputMap
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim GeneralCellType3 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CurrencyCellType2 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType3 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim CurrencyCellType4 As FarPoint.Win.Spread.CellType.CurrencyCellType = New FarPoint.Win.Spread.CellType.CurrencyCellType()
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim BevelBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder2 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder1 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder1, BevelBorder2)
        Dim BevelBorder3 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim BevelBorder4 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder2 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(BevelBorder3, BevelBorder4)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SampleEvaluator_Amounts_form))
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.Strat = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTab1_2 = New System.Windows.Forms.Label()
        Me.Panel_1_1 = New System.Windows.Forms.Panel()
        Me.chkIncludeHiDlrStratum = New System.Windows.Forms.CheckBox()
        Me.lblNumOfStrata = New System.Windows.Forms.Label()
        Me.UpDown_NumberOfStrata = New System.Windows.Forms.NumericUpDown()
        Me.lblTab1_1 = New System.Windows.Forms.Label()
        Me.spdStrataDefinitions = New FarPoint.Win.Spread.FpSpread()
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
        Me.spdStrataDefinitions_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Data = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Tab3 = New System.Windows.Forms.TableLayoutPanel()
        Me.spdReviewItemsDetail = New FarPoint.Win.Spread.FpSpread()
        Me.spdReviewItemsDetail_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Proj = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_tab4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_4_1 = New System.Windows.Forms.Panel()
        Me.btnShowSampleSummary = New System.Windows.Forms.Button()
        Me.btnShowProjection = New System.Windows.Forms.Button()
        Me.btnShowContributions = New System.Windows.Forms.Button()
        Me.lbl_4_3 = New System.Windows.Forms.Label()
        Me.OGenrl = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_TabOGen = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_spdShow = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.pnlConfLim = New System.Windows.Forms.Panel()
        Me.btn_ConfOK = New System.Windows.Forms.Button()
        Me.cmb_Limits = New System.Windows.Forms.ComboBox()
        Me.lbl_Conf = New System.Windows.Forms.Label()
        Me.txt_Conf = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip_Show = New System.Windows.Forms.ToolStrip()
        Me.Tool_Show_PrtPvw = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Prt = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_ToXL = New System.Windows.Forms.ToolStripButton()
        Me.Tool_Show_Close = New System.Windows.Forms.ToolStripButton()
        Me.spdShow = New FarPoint.Win.Spread.FpSpread()
        Me.spdShow_Sheet1 = New FarPoint.Win.Spread.SheetView()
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
        Me.Label2 = New System.Windows.Forms.Label()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap2.Parent = New FarPoint.Win.Spread.InputMap()
        InputMap3 = New FarPoint.Win.Spread.InputMap()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.Strat.SuspendLayout()
        Me.TableLayoutPanel_Tab1.SuspendLayout()
        Me.Panel_1_1.SuspendLayout()
        CType(Me.UpDown_NumberOfStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdStrataDefinitions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuSpread.SuspendLayout()
        CType(Me.spdStrataDefinitions_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Data.SuspendLayout()
        Me.TableLayoutPanel_Tab3.SuspendLayout()
        CType(Me.spdReviewItemsDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdReviewItemsDetail_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Proj.SuspendLayout()
        Me.TableLayoutPanel_tab4.SuspendLayout()
        Me.Panel_4_1.SuspendLayout()
        Me.OGenrl.SuspendLayout()
        Me.TableLayoutPanel_TabOGen.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.pnlConfLim.SuspendLayout()
        Me.ToolStrip_Show.SuspendLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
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
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlFooter, 0, 1)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlNavigate, 0, 3)
        Me.TableLayoutPanel_Form.Controls.Add(Me.lblBar, 0, 2)
        Me.TableLayoutPanel_Form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Form.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Form.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Form.Name = "TableLayoutPanel_Form"
        Me.TableLayoutPanel_Form.RowCount = 4
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Form.Size = New System.Drawing.Size(706, 546)
        Me.TableLayoutPanel_Form.TabIndex = 10
        '
        'pnlCoverTabs
        '
        Me.pnlCoverTabs.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCoverTabs.Controls.Add(Me.TabControl)
        Me.pnlCoverTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCoverTabs.Location = New System.Drawing.Point(0, 0)
        Me.pnlCoverTabs.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCoverTabs.Name = "pnlCoverTabs"
        Me.pnlCoverTabs.Size = New System.Drawing.Size(706, 484)
        Me.pnlCoverTabs.TabIndex = 11
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl.Controls.Add(Me.Strat)
        Me.TabControl.Controls.Add(Me.Data)
        Me.TabControl.Controls.Add(Me.Proj)
        Me.TabControl.Controls.Add(Me.OGenrl)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(60, 20)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 1
        Me.TabControl.Size = New System.Drawing.Size(706, 484)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.TabIndex = 10
        '
        'Strat
        '
        Me.Strat.Controls.Add(Me.TableLayoutPanel_Tab1)
        Me.Strat.Location = New System.Drawing.Point(4, 24)
        Me.Strat.Name = "Strat"
        Me.Strat.Padding = New System.Windows.Forms.Padding(3)
        Me.Strat.Size = New System.Drawing.Size(698, 456)
        Me.Strat.TabIndex = 1
        Me.Strat.Tag = "Strata profile of the universe"
        Me.Strat.Text = "Strat"
        Me.Strat.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab1
        '
        Me.TableLayoutPanel_Tab1.ColumnCount = 1
        Me.TableLayoutPanel_Tab1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblTab1_2, 0, 0)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.Panel_1_1, 0, 2)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.lblTab1_1, 0, 0)
        Me.TableLayoutPanel_Tab1.Controls.Add(Me.spdStrataDefinitions, 0, 4)
        Me.TableLayoutPanel_Tab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Tab1.Name = "TableLayoutPanel_Tab1"
        Me.TableLayoutPanel_Tab1.RowCount = 5
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_Tab1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab1.Size = New System.Drawing.Size(692, 450)
        Me.TableLayoutPanel_Tab1.TabIndex = 2
        '
        'lblTab1_2
        '
        Me.lblTab1_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTab1_2.AutoSize = True
        Me.lblTab1_2.Location = New System.Drawing.Point(3, 57)
        Me.lblTab1_2.Name = "lblTab1_2"
        Me.lblTab1_2.Size = New System.Drawing.Size(81, 60)
        Me.lblTab1_2.TabIndex = 8
        Me.lblTab1_2.Text = "lblTab1_2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Line 2"
        '
        'Panel_1_1
        '
        Me.Panel_1_1.Controls.Add(Me.UpDown_NumberOfStrata)
        Me.Panel_1_1.Controls.Add(Me.chkIncludeHiDlrStratum)
        Me.Panel_1_1.Controls.Add(Me.lblNumOfStrata)
        Me.Panel_1_1.Location = New System.Drawing.Point(3, 115)
        Me.Panel_1_1.Name = "Panel_1_1"
        Me.Panel_1_1.Size = New System.Drawing.Size(578, 29)
        Me.Panel_1_1.TabIndex = 5
        '
        'chkIncludeHiDlrStratum
        '
        Me.chkIncludeHiDlrStratum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeHiDlrStratum.AutoSize = True
        Me.chkIncludeHiDlrStratum.Checked = True
        Me.chkIncludeHiDlrStratum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeHiDlrStratum.Location = New System.Drawing.Point(3, 3)
        Me.chkIncludeHiDlrStratum.Name = "chkIncludeHiDlrStratum"
        Me.chkIncludeHiDlrStratum.Size = New System.Drawing.Size(242, 24)
        Me.chkIncludeHiDlrStratum.TabIndex = 2
        Me.chkIncludeHiDlrStratum.Text = "Include a high dollar stratum"
        Me.chkIncludeHiDlrStratum.UseVisualStyleBackColor = True
        '
        'lblNumOfStrata
        '
        Me.lblNumOfStrata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumOfStrata.AutoSize = True
        Me.lblNumOfStrata.Location = New System.Drawing.Point(305, 4)
        Me.lblNumOfStrata.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblNumOfStrata.Name = "lblNumOfStrata"
        Me.lblNumOfStrata.Size = New System.Drawing.Size(207, 20)
        Me.lblNumOfStrata.TabIndex = 1
        Me.lblNumOfStrata.Text = "Number of sampling strata"
        '
        'UpDown_NumberOfStrata
        '
        Me.UpDown_NumberOfStrata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UpDown_NumberOfStrata.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.UpDown_NumberOfStrata.Location = New System.Drawing.Point(249, 2)
        Me.UpDown_NumberOfStrata.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.UpDown_NumberOfStrata.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDown_NumberOfStrata.Name = "UpDown_NumberOfStrata"
        Me.UpDown_NumberOfStrata.Size = New System.Drawing.Size(53, 26)
        Me.UpDown_NumberOfStrata.TabIndex = 0
        Me.UpDown_NumberOfStrata.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblTab1_1
        '
        Me.lblTab1_1.AutoSize = True
        Me.lblTab1_1.Location = New System.Drawing.Point(3, 15)
        Me.lblTab1_1.Name = "lblTab1_1"
        Me.lblTab1_1.Size = New System.Drawing.Size(81, 20)
        Me.lblTab1_1.TabIndex = 6
        Me.lblTab1_1.Text = "lblTab1_1"
        '
        'spdStrataDefinitions
        '
        Me.spdStrataDefinitions.AccessibleDescription = "spdStrataDefinitions, Sheet1, Row 0, Column 0, "
        Me.spdStrataDefinitions.ContextMenuStrip = Me.ContextMenuSpread
        Me.spdStrataDefinitions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdStrataDefinitions.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdStrataDefinitions.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdStrataDefinitions.HorizontalScrollBar.Name = ""
        Me.spdStrataDefinitions.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.spdStrataDefinitions.HorizontalScrollBar.TabIndex = 12
        Me.spdStrataDefinitions.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdStrataDefinitions.Location = New System.Drawing.Point(3, 155)
        Me.spdStrataDefinitions.Name = "spdStrataDefinitions"
        Me.spdStrataDefinitions.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdStrataDefinitions_Sheet1})
        Me.spdStrataDefinitions.Size = New System.Drawing.Size(686, 292)
        Me.spdStrataDefinitions.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdStrataDefinitions.TabIndex = 7
        Me.spdStrataDefinitions.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdStrataDefinitions.VerticalScrollBar.Name = ""
        Me.spdStrataDefinitions.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.spdStrataDefinitions.VerticalScrollBar.TabIndex = 13
        Me.spdStrataDefinitions.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdStrataDefinitions.VisualStyles = FarPoint.Win.VisualStyles.Off
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StartEditing)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke("="c), FarPoint.Win.Spread.SpreadActions.StartEditingFormula)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.V, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.X, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopy)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardCut)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Insert, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ClipboardPasteAll)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.SelectRow)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Undo)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Y, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.Redo)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ClearSelectedCellsData)
        Me.spdStrataDefinitions.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextRow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextColumnVisual)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfRows)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Prior, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToPreviousPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Next, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToNextPageOfColumns)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.MoveToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToFirstColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.ExtendToLastColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToFirstCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ExtendToLastCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectColumn)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.SelectSheet)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Escape, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.CancelEditing)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.StopEditing)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumnWrap)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), FarPoint.Win.Spread.SpreadActions.MoveToPreviousColumnWrap)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ClearCell)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F3, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.DateTimeNow)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ShowSubEditor)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
        InputMap2.Parent.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Alt), FarPoint.Win.Spread.SpreadActions.ComboShowList)
        Me.spdStrataDefinitions.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        '
        'ContextMenuSpread
        '
        Me.ContextMenuSpread.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuSpread.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Cut_ToolStripMenuItem, Me.Copy_ToolStripMenuItem, Me.Paste_ToolStripMenuItem, Me.Delete_ToolStripMenuItem, Me.ToolStripSeparator2, Me.Undo_ToolStripMenuItem, Me.Redo_ToolStripMenuItem, Me.ToolStripSeparator1, Me.DeleteRows_ToolStripMenuItem, Me.InsertRows_ToolStripMenuItem})
        Me.ContextMenuSpread.Name = "ContextMenuStrip1"
        Me.ContextMenuSpread.Size = New System.Drawing.Size(185, 208)
        '
        'Cut_ToolStripMenuItem
        '
        Me.Cut_ToolStripMenuItem.Name = "Cut_ToolStripMenuItem"
        Me.Cut_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Cut_ToolStripMenuItem.Text = "Cut          Ctrl-X"
        '
        'Copy_ToolStripMenuItem
        '
        Me.Copy_ToolStripMenuItem.Name = "Copy_ToolStripMenuItem"
        Me.Copy_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Copy_ToolStripMenuItem.Text = "Copy        Ctrl-C"
        '
        'Paste_ToolStripMenuItem
        '
        Me.Paste_ToolStripMenuItem.Name = "Paste_ToolStripMenuItem"
        Me.Paste_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Paste_ToolStripMenuItem.Text = "Paste       Ctrl-V"
        '
        'Delete_ToolStripMenuItem
        '
        Me.Delete_ToolStripMenuItem.Name = "Delete_ToolStripMenuItem"
        Me.Delete_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Delete_ToolStripMenuItem.Text = "Delete      Del"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(181, 6)
        '
        'Undo_ToolStripMenuItem
        '
        Me.Undo_ToolStripMenuItem.Name = "Undo_ToolStripMenuItem"
        Me.Undo_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Undo_ToolStripMenuItem.Text = "Undo        Ctrl-Z"
        '
        'Redo_ToolStripMenuItem
        '
        Me.Redo_ToolStripMenuItem.Name = "Redo_ToolStripMenuItem"
        Me.Redo_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.Redo_ToolStripMenuItem.Text = "Redo        Ctrl-Y"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        'DeleteRows_ToolStripMenuItem
        '
        Me.DeleteRows_ToolStripMenuItem.Name = "DeleteRows_ToolStripMenuItem"
        Me.DeleteRows_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.DeleteRows_ToolStripMenuItem.Text = "Delete Row(s)"
        '
        'InsertRows_ToolStripMenuItem
        '
        Me.InsertRows_ToolStripMenuItem.Name = "InsertRows_ToolStripMenuItem"
        Me.InsertRows_ToolStripMenuItem.Size = New System.Drawing.Size(184, 24)
        Me.InsertRows_ToolStripMenuItem.Text = "Insert Row(s)"
        '
        'spdStrataDefinitions_Sheet1
        '
        Me.spdStrataDefinitions_Sheet1.Reset()
        Me.spdStrataDefinitions_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.spdStrataDefinitions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdStrataDefinitions_Sheet1.ColumnCount = 5
        Me.spdStrataDefinitions_Sheet1.RowCount = 2
        Me.spdStrataDefinitions_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.spdStrataDefinitions_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.spdStrataDefinitions_Sheet1.Cells.Get(0, 3).Locked = True
        Me.spdStrataDefinitions_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.spdStrataDefinitions_Sheet1.Cells.Get(0, 4).Locked = True
        Me.spdStrataDefinitions_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdStrataDefinitions_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "File ID"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Sample Method"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Review Items in Stratum"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Universe Items in Stratum"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Total Stratum Universe Absolute Amount"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.ColumnHeader.Rows.Get(0).Height = 48.0!
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.Gainsboro
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).Label = "File ID"
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).Locked = True
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdStrataDefinitions_Sheet1.Columns.Get(0).Width = 47.0!
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.Gainsboro
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).Label = "Sample Method"
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).Locked = True
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdStrataDefinitions_Sheet1.Columns.Get(1).Width = 87.0!
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.EnableSubEditor = False
        NumberCellType1.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        NumberCellType1.MaximumValue = 9999999999.0R
        NumberCellType1.MinimumValue = 0.0R
        NumberCellType1.NegativeFormat = CType(1, FarPoint.Win.Spread.CellType.NegativeFormat)
        NumberCellType1.ShowSeparator = True
        Me.spdStrataDefinitions_Sheet1.Columns.Get(2).CellType = NumberCellType1
        Me.spdStrataDefinitions_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdStrataDefinitions_Sheet1.Columns.Get(2).Label = "Review Items in Stratum"
        Me.spdStrataDefinitions_Sheet1.Columns.Get(2).Width = 109.0!
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.EnableSubEditor = False
        NumberCellType2.MaximumValue = 9999999999.0R
        NumberCellType2.MinimumValue = 0.0R
        NumberCellType2.ShowSeparator = True
        Me.spdStrataDefinitions_Sheet1.Columns.Get(3).CellType = NumberCellType2
        Me.spdStrataDefinitions_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdStrataDefinitions_Sheet1.Columns.Get(3).Label = "Universe Items in Stratum"
        Me.spdStrataDefinitions_Sheet1.Columns.Get(3).Width = 128.0!
        CurrencyCellType1.DecimalPlaces = 5
        CurrencyCellType1.EnableSubEditor = False
        CurrencyCellType1.FixedPoint = False
        CurrencyCellType1.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        CurrencyCellType1.MaximumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, 327680})
        CurrencyCellType1.MinimumValue = New Decimal(New Integer() {0, 0, 0, 0})
        CurrencyCellType1.NegativeFormat = CType(2, FarPoint.Win.Spread.CellType.CurrencyNegativeFormat)
        CurrencyCellType1.PositiveFormat = CType(0, FarPoint.Win.Spread.CellType.CurrencyPositiveFormat)
        CurrencyCellType1.Separator = ","
        CurrencyCellType1.ShowCurrencySymbol = False
        CurrencyCellType1.ShowSeparator = True
        Me.spdStrataDefinitions_Sheet1.Columns.Get(4).CellType = CurrencyCellType1
        Me.spdStrataDefinitions_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdStrataDefinitions_Sheet1.Columns.Get(4).Label = "Total Stratum Universe Absolute Amount"
        Me.spdStrataDefinitions_Sheet1.Columns.Get(4).Width = 190.0!
        Me.spdStrataDefinitions_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdStrataDefinitions_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdStrataDefinitions_Sheet1.RowHeader.Cells.Get(0, 0).Value = "High $"
        Me.spdStrataDefinitions_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdStrataDefinitions_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.RowHeader.Columns.Get(0).Width = 83.0!
        Me.spdStrataDefinitions_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdStrataDefinitions_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdStrataDefinitions_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdStrataDefinitions_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.spdStrataDefinitions_Sheet1.ShowRowSelector = True
        Me.spdStrataDefinitions_Sheet1.StartingRowNumber = 0
        Me.spdStrataDefinitions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Data
        '
        Me.Data.Controls.Add(Me.TableLayoutPanel_Tab3)
        Me.Data.Location = New System.Drawing.Point(4, 24)
        Me.Data.Name = "Data"
        Me.Data.Size = New System.Drawing.Size(698, 456)
        Me.Data.TabIndex = 4
        Me.Data.Tag = "Findings for items selected for review"
        Me.Data.Text = "Data"
        Me.Data.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Tab3
        '
        Me.TableLayoutPanel_Tab3.ColumnCount = 1
        Me.TableLayoutPanel_Tab3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.spdReviewItemsDetail, 0, 3)
        Me.TableLayoutPanel_Tab3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel_Tab3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Tab3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_Tab3.Name = "TableLayoutPanel_Tab3"
        Me.TableLayoutPanel_Tab3.RowCount = 4
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_Tab3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Tab3.Size = New System.Drawing.Size(698, 456)
        Me.TableLayoutPanel_Tab3.TabIndex = 0
        '
        'spdReviewItemsDetail
        '
        Me.spdReviewItemsDetail.AccessibleDescription = "spdReviewItemsDetail, Sheet1, Row 0, Column 0, "
        Me.TableLayoutPanel_Tab3.SetColumnSpan(Me.spdReviewItemsDetail, 2)
        Me.spdReviewItemsDetail.ContextMenuStrip = Me.ContextMenuSpread
        Me.spdReviewItemsDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdReviewItemsDetail.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.spdReviewItemsDetail.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdReviewItemsDetail.HorizontalScrollBar.Name = ""
        Me.spdReviewItemsDetail.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.spdReviewItemsDetail.HorizontalScrollBar.TabIndex = 22
        Me.spdReviewItemsDetail.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdReviewItemsDetail.Location = New System.Drawing.Point(3, 98)
        Me.spdReviewItemsDetail.Name = "spdReviewItemsDetail"
        namedStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        namedStyle1.CellType = TextCellType3
        namedStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        namedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        namedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        namedStyle1.Renderer = TextCellType3
        namedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {namedStyle1})
        Me.spdReviewItemsDetail.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdReviewItemsDetail_Sheet1})
        Me.spdReviewItemsDetail.Size = New System.Drawing.Size(692, 355)
        Me.spdReviewItemsDetail.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdReviewItemsDetail.TabIndex = 20
        Me.spdReviewItemsDetail.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdReviewItemsDetail.VerticalScrollBar.Name = ""
        Me.spdReviewItemsDetail.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.spdReviewItemsDetail.VerticalScrollBar.TabIndex = 23
        Me.spdReviewItemsDetail.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdReviewItemsDetail.VisualStyles = FarPoint.Win.VisualStyles.Off
        InputMap3.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.ClearSelectedCellsData)
        Me.spdReviewItemsDetail.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap3)
        Me.spdReviewItemsDetail.SetViewportLeftColumn(0, 0, 4)
        Me.spdReviewItemsDetail.SetActiveViewport(0, 0, -1)
        '
        'spdReviewItemsDetail_Sheet1
        '
        Me.spdReviewItemsDetail_Sheet1.Reset()
        Me.spdReviewItemsDetail_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.spdReviewItemsDetail_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdReviewItemsDetail_Sheet1.ColumnCount = 9
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.RowCount = 0
        Me.spdReviewItemsDetail_Sheet1.RowCount = 5
        Me.spdReviewItemsDetail_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.spdReviewItemsDetail_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.RowCount = 0
        Me.spdReviewItemsDetail_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Stratum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ID"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "File ID"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Method"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Review " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Item in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Stratum"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Description (optional)"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "Amount"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "Questioned Amount"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "Dollar Hit. (optional)"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "Record No. (optional)"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.ColumnHeader.Rows.Get(0).Height = 60.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.Gainsboro
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).CanFocus = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).CellType = TextCellType4
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).Label = "Stratum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ID"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).Locked = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(0).Width = 72.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.Gainsboro
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).CanFocus = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).CellType = GeneralCellType1
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).Label = "File ID"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).Locked = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(1).Width = 40.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.Gainsboro
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).CanFocus = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).CellType = GeneralCellType2
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).Label = "Sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Method"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).Locked = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(2).Width = 71.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.Gainsboro
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).CanFocus = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).CellType = GeneralCellType3
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).Label = "Review " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Item in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Stratum"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).Locked = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(3).Width = 77.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.WhiteSmoke
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).CellType = TextCellType5
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).Label = "Description (optional)"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(4).Width = 111.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType2.DecimalPlaces = 5
        CurrencyCellType2.EnableSubEditor = False
        CurrencyCellType2.FixedPoint = False
        CurrencyCellType2.MaximumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, 327680})
        CurrencyCellType2.MinimumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, -2147155968})
        CurrencyCellType2.NegativeFormat = CType(1, FarPoint.Win.Spread.CellType.CurrencyNegativeFormat)
        CurrencyCellType2.Separator = ","
        CurrencyCellType2.ShowCurrencySymbol = False
        CurrencyCellType2.ShowSeparator = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).CellType = CurrencyCellType2
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).Label = "Amount"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(5).Width = 88.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.White
        CurrencyCellType3.DecimalPlaces = 5
        CurrencyCellType3.EnableSubEditor = False
        CurrencyCellType3.FixedPoint = False
        CurrencyCellType3.MaximumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, 327680})
        CurrencyCellType3.MinimumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, -2147155968})
        CurrencyCellType3.NegativeFormat = CType(1, FarPoint.Win.Spread.CellType.CurrencyNegativeFormat)
        CurrencyCellType3.Separator = ","
        CurrencyCellType3.ShowCurrencySymbol = False
        CurrencyCellType3.ShowSeparator = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).CellType = CurrencyCellType3
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).Label = "Questioned Amount"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(6).Width = 99.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.WhiteSmoke
        CurrencyCellType4.DecimalPlaces = 5
        CurrencyCellType4.EnableSubEditor = False
        CurrencyCellType4.FixedPoint = False
        CurrencyCellType4.MaximumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, 327680})
        CurrencyCellType4.MinimumValue = New Decimal(New Integer() {-1981284353, -1966660860, 0, -2147155968})
        CurrencyCellType4.NegativeFormat = CType(1, FarPoint.Win.Spread.CellType.CurrencyNegativeFormat)
        CurrencyCellType4.Separator = ","
        CurrencyCellType4.ShowCurrencySymbol = False
        CurrencyCellType4.ShowSeparator = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).CellType = CurrencyCellType4
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).Label = "Dollar Hit. (optional)"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(7).Width = 94.0!
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.WhiteSmoke
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.EnableSubEditor = False
        NumberCellType3.MaximumValue = 99999999999.0R
        NumberCellType3.MinimumValue = 1.0R
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).CellType = NumberCellType3
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).Label = "Record No. (optional)"
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).Locked = False
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.spdReviewItemsDetail_Sheet1.Columns.Get(8).Width = 93.0!
        Me.spdReviewItemsDetail_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.spdReviewItemsDetail_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.FrozenColumnCount = 4
        Me.spdReviewItemsDetail_Sheet1.RowHeader.AutoTextIndex = 0
        Me.spdReviewItemsDetail_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdReviewItemsDetail_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.RowHeader.Columns.Get(0).Width = 46.0!
        Me.spdReviewItemsDetail_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.spdReviewItemsDetail_Sheet1.Rows.Default.Height = 18.0!
        Me.spdReviewItemsDetail_Sheet1.Rows.Get(0).Height = 22.0!
        Me.spdReviewItemsDetail_Sheet1.Rows.Get(1).Height = 22.0!
        Me.spdReviewItemsDetail_Sheet1.Rows.Get(2).Height = 19.0!
        Me.spdReviewItemsDetail_Sheet1.Rows.Get(3).Height = 22.0!
        Me.spdReviewItemsDetail_Sheet1.Rows.Get(4).Height = 24.0!
        Me.spdReviewItemsDetail_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdReviewItemsDetail_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.spdReviewItemsDetail_Sheet1.ShowRowSelector = True
        Me.spdReviewItemsDetail_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Proj
        '
        Me.Proj.Controls.Add(Me.TableLayoutPanel_tab4)
        Me.Proj.Location = New System.Drawing.Point(4, 24)
        Me.Proj.Name = "Proj"
        Me.Proj.Size = New System.Drawing.Size(698, 456)
        Me.Proj.TabIndex = 5
        Me.Proj.Tag = "Projection of sample results"
        Me.Proj.Text = "Proj"
        Me.Proj.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_tab4
        '
        Me.TableLayoutPanel_tab4.ColumnCount = 1
        Me.TableLayoutPanel_tab4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab4.Controls.Add(Me.Panel_4_1, 0, 3)
        Me.TableLayoutPanel_tab4.Controls.Add(Me.lbl_4_3, 0, 1)
        Me.TableLayoutPanel_tab4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_tab4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_tab4.Name = "TableLayoutPanel_tab4"
        Me.TableLayoutPanel_tab4.RowCount = 4
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel_tab4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_tab4.Size = New System.Drawing.Size(698, 456)
        Me.TableLayoutPanel_tab4.TabIndex = 0
        '
        'Panel_4_1
        '
        Me.Panel_4_1.Controls.Add(Me.btnShowSampleSummary)
        Me.Panel_4_1.Controls.Add(Me.btnShowProjection)
        Me.Panel_4_1.Controls.Add(Me.btnShowContributions)
        Me.Panel_4_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_4_1.Location = New System.Drawing.Point(3, 347)
        Me.Panel_4_1.Name = "Panel_4_1"
        Me.Panel_4_1.Size = New System.Drawing.Size(692, 90)
        Me.Panel_4_1.TabIndex = 0
        '
        'btnShowSampleSummary
        '
        Me.btnShowSampleSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnShowSampleSummary.Image = Global.EZQuantS.My.Resources.Resources.Grid
        Me.btnShowSampleSummary.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowSampleSummary.Location = New System.Drawing.Point(120, 0)
        Me.btnShowSampleSummary.Name = "btnShowSampleSummary"
        Me.btnShowSampleSummary.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnShowSampleSummary.Size = New System.Drawing.Size(135, 90)
        Me.btnShowSampleSummary.TabIndex = 2
        Me.btnShowSampleSummary.Text = "Show Sample" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summary"
        Me.btnShowSampleSummary.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowSampleSummary.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShowSampleSummary.UseVisualStyleBackColor = True
        '
        'btnShowProjection
        '
        Me.btnShowProjection.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnShowProjection.Image = Global.EZQuantS.My.Resources.Resources.Grid
        Me.btnShowProjection.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowProjection.Location = New System.Drawing.Point(275, 0)
        Me.btnShowProjection.Name = "btnShowProjection"
        Me.btnShowProjection.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnShowProjection.Size = New System.Drawing.Size(135, 90)
        Me.btnShowProjection.TabIndex = 1
        Me.btnShowProjection.Text = "Show Projection," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Confidence Interval"
        Me.btnShowProjection.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowProjection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShowProjection.UseVisualStyleBackColor = True
        '
        'btnShowContributions
        '
        Me.btnShowContributions.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnShowContributions.Image = Global.EZQuantS.My.Resources.Resources.Grid
        Me.btnShowContributions.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowContributions.Location = New System.Drawing.Point(430, 0)
        Me.btnShowContributions.Name = "btnShowContributions"
        Me.btnShowContributions.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnShowContributions.Size = New System.Drawing.Size(135, 90)
        Me.btnShowContributions.TabIndex = 0
        Me.btnShowContributions.Text = "Show Contributions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to Projections"
        Me.btnShowContributions.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShowContributions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnShowContributions.UseVisualStyleBackColor = True
        '
        'lbl_4_3
        '
        Me.lbl_4_3.AutoSize = True
        Me.lbl_4_3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_4_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbl_4_3.Location = New System.Drawing.Point(3, 20)
        Me.lbl_4_3.Name = "lbl_4_3"
        Me.lbl_4_3.Padding = New System.Windows.Forms.Padding(10, 5, 22, 0)
        Me.lbl_4_3.Size = New System.Drawing.Size(692, 105)
        Me.lbl_4_3.TabIndex = 3
        Me.lbl_4_3.Text = resources.GetString("lbl_4_3.Text")
        '
        'OGenrl
        '
        Me.OGenrl.Controls.Add(Me.TableLayoutPanel_TabOGen)
        Me.OGenrl.Location = New System.Drawing.Point(4, 24)
        Me.OGenrl.Name = "OGenrl"
        Me.OGenrl.Size = New System.Drawing.Size(698, 456)
        Me.OGenrl.TabIndex = 6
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
        Me.TableLayoutPanel_TabOGen.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_TabOGen.Name = "TableLayoutPanel_TabOGen"
        Me.TableLayoutPanel_TabOGen.RowCount = 3
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_TabOGen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_TabOGen.Size = New System.Drawing.Size(698, 456)
        Me.TableLayoutPanel_TabOGen.TabIndex = 2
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
        Me.lbl_spdShow.Size = New System.Drawing.Size(680, 36)
        Me.lbl_spdShow.TabIndex = 7
        Me.lbl_spdShow.Text = "title of report" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reportage"
        Me.lbl_spdShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.pnlConfLim)
        Me.Panel13.Controls.Add(Me.ToolStrip_Show)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(5, 426)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(688, 30)
        Me.Panel13.TabIndex = 10
        '
        'pnlConfLim
        '
        Me.pnlConfLim.Controls.Add(Me.btn_ConfOK)
        Me.pnlConfLim.Controls.Add(Me.cmb_Limits)
        Me.pnlConfLim.Controls.Add(Me.lbl_Conf)
        Me.pnlConfLim.Controls.Add(Me.txt_Conf)
        Me.pnlConfLim.Controls.Add(Me.Label4)
        Me.pnlConfLim.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlConfLim.Location = New System.Drawing.Point(0, 0)
        Me.pnlConfLim.Name = "pnlConfLim"
        Me.pnlConfLim.Size = New System.Drawing.Size(427, 30)
        Me.pnlConfLim.TabIndex = 16
        Me.pnlConfLim.Visible = False
        '
        'btn_ConfOK
        '
        Me.btn_ConfOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btn_ConfOK.Location = New System.Drawing.Point(385, 0)
        Me.btn_ConfOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_ConfOK.Name = "btn_ConfOK"
        Me.btn_ConfOK.Size = New System.Drawing.Size(40, 30)
        Me.btn_ConfOK.TabIndex = 16
        Me.btn_ConfOK.Text = "OK"
        Me.btn_ConfOK.UseVisualStyleBackColor = True
        '
        'cmb_Limits
        '
        Me.cmb_Limits.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmb_Limits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Limits.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmb_Limits.FormattingEnabled = True
        Me.cmb_Limits.Items.AddRange(New Object() {"Both", "Upper-only", "Lower-only"})
        Me.cmb_Limits.Location = New System.Drawing.Point(266, 2)
        Me.cmb_Limits.Margin = New System.Windows.Forms.Padding(0)
        Me.cmb_Limits.MaxDropDownItems = 3
        Me.cmb_Limits.Name = "cmb_Limits"
        Me.cmb_Limits.Size = New System.Drawing.Size(110, 28)
        Me.cmb_Limits.TabIndex = 15
        '
        'lbl_Conf
        '
        Me.lbl_Conf.AutoSize = True
        Me.lbl_Conf.Location = New System.Drawing.Point(0, 4)
        Me.lbl_Conf.Name = "lbl_Conf"
        Me.lbl_Conf.Size = New System.Drawing.Size(138, 20)
        Me.lbl_Conf.TabIndex = 11
        Me.lbl_Conf.Text = "Confidence Level"
        '
        'txt_Conf
        '
        Me.txt_Conf.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txt_Conf.Location = New System.Drawing.Point(140, 2)
        Me.txt_Conf.Name = "txt_Conf"
        Me.txt_Conf.Size = New System.Drawing.Size(52, 26)
        Me.txt_Conf.TabIndex = 13
        Me.txt_Conf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(206, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Limit(s)"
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
        Me.ToolStrip_Show.Location = New System.Drawing.Point(549, 2)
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
        Me.spdShow.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.spdShow.HorizontalScrollBar.TabIndex = 0
        Me.spdShow.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdShow.Location = New System.Drawing.Point(5, 47)
        Me.spdShow.Margin = New System.Windows.Forms.Padding(0)
        Me.spdShow.Name = "spdShow"
        Me.spdShow.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdShow_Sheet1})
        Me.spdShow.Size = New System.Drawing.Size(688, 379)
        Me.spdShow.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.spdShow.TabIndex = 11
        Me.spdShow.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.spdShow.VerticalScrollBar.Name = ""
        Me.spdShow.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.spdShow.VerticalScrollBar.TabIndex = 13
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
        'pnlFooter
        '
        Me.pnlFooter.AutoSize = True
        Me.pnlFooter.Controls.Add(Me.pnlProgressbar)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Location = New System.Drawing.Point(3, 484)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(700, 17)
        Me.pnlFooter.TabIndex = 15
        '
        'pnlProgressbar
        '
        Me.pnlProgressbar.Controls.Add(Me.ProgressBar)
        Me.pnlProgressbar.Controls.Add(Me.Label1)
        Me.pnlProgressbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProgressbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgressbar.Name = "pnlProgressbar"
        Me.pnlProgressbar.Size = New System.Drawing.Size(400, 17)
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
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Generating Excel"
        '
        'pnlNavigate
        '
        Me.pnlNavigate.Controls.Add(Me.pnlNavButtons)
        Me.pnlNavigate.Controls.Add(Me.btnHelp)
        Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNavigate.Location = New System.Drawing.Point(3, 510)
        Me.pnlNavigate.Name = "pnlNavigate"
        Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(4, 2, 4, 1)
        Me.pnlNavigate.Size = New System.Drawing.Size(700, 33)
        Me.pnlNavigate.TabIndex = 19
        '
        'pnlNavButtons
        '
        Me.pnlNavButtons.Controls.Add(Me.lblRptType)
        Me.pnlNavButtons.Controls.Add(Me.btnCancel)
        Me.pnlNavButtons.Controls.Add(Me.btnBack)
        Me.pnlNavButtons.Controls.Add(Me.btnNext)
        Me.pnlNavButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlNavButtons.Location = New System.Drawing.Point(326, 2)
        Me.pnlNavButtons.Name = "pnlNavButtons"
        Me.pnlNavButtons.Size = New System.Drawing.Size(370, 30)
        Me.pnlNavButtons.TabIndex = 17
        '
        'lblRptType
        '
        Me.lblRptType.Location = New System.Drawing.Point(104, 4)
        Me.lblRptType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRptType.Name = "lblRptType"
        Me.lblRptType.Size = New System.Drawing.Size(54, 26)
        Me.lblRptType.TabIndex = 20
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
        Me.btnHelp.Location = New System.Drawing.Point(4, 2)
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
        Me.lblBar.Location = New System.Drawing.Point(3, 504)
        Me.lblBar.Name = "lblBar"
        Me.lblBar.Size = New System.Drawing.Size(700, 3)
        Me.lblBar.TabIndex = 20
        Me.lblBar.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(692, 100)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'SampleEvaluator_Amounts_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(706, 546)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Name = "SampleEvaluator_Amounts_form"
        Me.ShowIcon = False
        Me.Text = "Sample Evaluation"
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.TableLayoutPanel_Form.PerformLayout()
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.Strat.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.ResumeLayout(False)
        Me.TableLayoutPanel_Tab1.PerformLayout()
        Me.Panel_1_1.ResumeLayout(False)
        Me.Panel_1_1.PerformLayout()
        CType(Me.UpDown_NumberOfStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdStrataDefinitions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuSpread.ResumeLayout(False)
        CType(Me.spdStrataDefinitions_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Data.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.ResumeLayout(False)
        Me.TableLayoutPanel_Tab3.PerformLayout()
        CType(Me.spdReviewItemsDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdReviewItemsDetail_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Proj.ResumeLayout(False)
        Me.TableLayoutPanel_tab4.ResumeLayout(False)
        Me.TableLayoutPanel_tab4.PerformLayout()
        Me.Panel_4_1.ResumeLayout(False)
        Me.OGenrl.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.ResumeLayout(False)
        Me.TableLayoutPanel_TabOGen.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.pnlConfLim.ResumeLayout(False)
        Me.pnlConfLim.PerformLayout()
        Me.ToolStrip_Show.ResumeLayout(False)
        Me.ToolStrip_Show.PerformLayout()
        CType(Me.spdShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdShow_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlProgressbar.ResumeLayout(False)
        Me.pnlProgressbar.PerformLayout()
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlNavButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
