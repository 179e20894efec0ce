<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphOptions_form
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkGridMinor = New System.Windows.Forms.CheckBox()
        Me.chkGridMajor = New System.Windows.Forms.CheckBox()
        Me.chkLogLin = New System.Windows.Forms.CheckBox()
        Me.chkDataRng = New System.Windows.Forms.CheckBox()
        Me.chkRsq = New System.Windows.Forms.CheckBox()
        Me.chkEqn = New System.Windows.Forms.CheckBox()
        Me.chkAxisLbl_Y = New System.Windows.Forms.CheckBox()
        Me.chkAxisLbl_X = New System.Windows.Forms.CheckBox()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.chkTitle_Graph = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblOpt_Graf = New System.Windows.Forms.Label()
        Me.btnGraphTitle_2 = New System.Windows.Forms.Button()
        Me.rtxtGraphTitle = New System.Windows.Forms.RichTextBox()
        Me.btnGraphTitle_1 = New System.Windows.Forms.Button()
        Me.txtTitle_Graf = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblOpt_X = New System.Windows.Forms.Label()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.pnlUpDownIncrement_X = New System.Windows.Forms.Panel()
        Me.btnIncX_down = New System.Windows.Forms.Button()
        Me.btnIncX_up = New System.Windows.Forms.Button()
        Me.btnXaxisfTitle_2 = New System.Windows.Forms.Button()
        Me.btnXaxisfTitle_1 = New System.Windows.Forms.Button()
        Me.lblTitle_2 = New System.Windows.Forms.Label()
        Me.txtTitle_X = New System.Windows.Forms.TextBox()
        Me.lblRangeX = New System.Windows.Forms.Label()
        Me.lblXHi = New System.Windows.Forms.Label()
        Me.lblXLow = New System.Windows.Forms.Label()
        Me.txtLimX_Hi = New System.Windows.Forms.TextBox()
        Me.txtLimX_Lo = New System.Windows.Forms.TextBox()
        Me.chkLogFormX = New System.Windows.Forms.CheckBox()
        Me.lblIncrement_0 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lblOpt_Y = New System.Windows.Forms.Label()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.pnlUpDownIncrement_Y = New System.Windows.Forms.Panel()
        Me.btnIncY_down = New System.Windows.Forms.Button()
        Me.btnIncY_up = New System.Windows.Forms.Button()
        Me.btnYaxisfTitle_2 = New System.Windows.Forms.Button()
        Me.btnYaxisfTitle_1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTitle_Y = New System.Windows.Forms.TextBox()
        Me.lblRangeY = New System.Windows.Forms.Label()
        Me.lblYHi = New System.Windows.Forms.Label()
        Me.lblYLow = New System.Windows.Forms.Label()
        Me.txtLimY_Lo = New System.Windows.Forms.TextBox()
        Me.txtLimY_Hi = New System.Windows.Forms.TextBox()
        Me.chkLogFormY = New System.Windows.Forms.CheckBox()
        Me.lblIncrement_1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lblOpt_Series = New System.Windows.Forms.Label()
        Me.txtSeries_Ktr = New System.Windows.Forms.TextBox()
        Me.txtSeries_Prj = New System.Windows.Forms.TextBox()
        Me.txtSeries_Crv = New System.Windows.Forms.TextBox()
        Me.chkSeries_Ktr = New System.Windows.Forms.CheckBox()
        Me.chkSeries_Prj = New System.Windows.Forms.CheckBox()
        Me.chkSeries_Crv = New System.Windows.Forms.CheckBox()
        Me.txtSeries_Dat = New System.Windows.Forms.TextBox()
        Me.chkSeries_Dat = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnlUpDownIncrement_X.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.pnlUpDownIncrement_Y.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TabControl1.ItemSize = New System.Drawing.Size(76, 18)
        Me.TabControl1.Location = New System.Drawing.Point(11, 5)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(520, 140)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkGridMinor)
        Me.TabPage1.Controls.Add(Me.chkGridMajor)
        Me.TabPage1.Controls.Add(Me.chkLogLin)
        Me.TabPage1.Controls.Add(Me.chkDataRng)
        Me.TabPage1.Controls.Add(Me.chkRsq)
        Me.TabPage1.Controls.Add(Me.chkEqn)
        Me.TabPage1.Controls.Add(Me.chkAxisLbl_Y)
        Me.TabPage1.Controls.Add(Me.chkAxisLbl_X)
        Me.TabPage1.Controls.Add(Me.chkLegend)
        Me.TabPage1.Controls.Add(Me.chkTitle_Graph)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(512, 114)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Show"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkGridMinor
        '
        Me.chkGridMinor.AutoSize = True
        Me.chkGridMinor.Location = New System.Drawing.Point(264, 42)
        Me.chkGridMinor.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGridMinor.Name = "chkGridMinor"
        Me.chkGridMinor.Size = New System.Drawing.Size(123, 22)
        Me.chkGridMinor.TabIndex = 9
        Me.chkGridMinor.Text = "Minor gridlines"
        Me.chkGridMinor.UseVisualStyleBackColor = True
        '
        'chkGridMajor
        '
        Me.chkGridMajor.AutoSize = True
        Me.chkGridMajor.Location = New System.Drawing.Point(264, 15)
        Me.chkGridMajor.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGridMajor.Name = "chkGridMajor"
        Me.chkGridMajor.Size = New System.Drawing.Size(85, 22)
        Me.chkGridMajor.TabIndex = 8
        Me.chkGridMajor.Text = "Gridlines"
        Me.chkGridMajor.UseVisualStyleBackColor = True
        '
        'chkLogLin
        '
        Me.chkLogLin.AutoSize = True
        Me.chkLogLin.Location = New System.Drawing.Point(396, 69)
        Me.chkLogLin.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLogLin.Name = "chkLogLin"
        Me.chkLogLin.Size = New System.Drawing.Size(92, 22)
        Me.chkLogLin.TabIndex = 7
        Me.chkLogLin.Text = "Log-linear"
        Me.chkLogLin.UseVisualStyleBackColor = True
        '
        'chkDataRng
        '
        Me.chkDataRng.AutoSize = True
        Me.chkDataRng.Location = New System.Drawing.Point(8, 69)
        Me.chkDataRng.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDataRng.Name = "chkDataRng"
        Me.chkDataRng.Size = New System.Drawing.Size(105, 22)
        Me.chkDataRng.TabIndex = 6
        Me.chkDataRng.Text = "Data Range"
        Me.chkDataRng.UseVisualStyleBackColor = True
        '
        'chkRsq
        '
        Me.chkRsq.AutoSize = True
        Me.chkRsq.Location = New System.Drawing.Point(396, 42)
        Me.chkRsq.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRsq.Name = "chkRsq"
        Me.chkRsq.Size = New System.Drawing.Size(96, 22)
        Me.chkRsq.TabIndex = 5
        Me.chkRsq.Text = "R-squared"
        Me.chkRsq.UseVisualStyleBackColor = True
        '
        'chkEqn
        '
        Me.chkEqn.AutoSize = True
        Me.chkEqn.Location = New System.Drawing.Point(396, 15)
        Me.chkEqn.Margin = New System.Windows.Forms.Padding(4)
        Me.chkEqn.Name = "chkEqn"
        Me.chkEqn.Size = New System.Drawing.Size(85, 22)
        Me.chkEqn.TabIndex = 4
        Me.chkEqn.Text = "Equation"
        Me.chkEqn.UseVisualStyleBackColor = True
        '
        'chkAxisLbl_Y
        '
        Me.chkAxisLbl_Y.AutoSize = True
        Me.chkAxisLbl_Y.Location = New System.Drawing.Point(135, 42)
        Me.chkAxisLbl_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAxisLbl_Y.Name = "chkAxisLbl_Y"
        Me.chkAxisLbl_Y.Size = New System.Drawing.Size(107, 22)
        Me.chkAxisLbl_Y.TabIndex = 3
        Me.chkAxisLbl_Y.Text = "Y-Axis Label"
        Me.chkAxisLbl_Y.UseVisualStyleBackColor = True
        '
        'chkAxisLbl_X
        '
        Me.chkAxisLbl_X.AutoSize = True
        Me.chkAxisLbl_X.Location = New System.Drawing.Point(135, 15)
        Me.chkAxisLbl_X.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAxisLbl_X.Name = "chkAxisLbl_X"
        Me.chkAxisLbl_X.Size = New System.Drawing.Size(108, 22)
        Me.chkAxisLbl_X.TabIndex = 2
        Me.chkAxisLbl_X.Text = "X-Axis Label"
        Me.chkAxisLbl_X.UseVisualStyleBackColor = True
        '
        'chkLegend
        '
        Me.chkLegend.AutoSize = True
        Me.chkLegend.Location = New System.Drawing.Point(8, 42)
        Me.chkLegend.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLegend.Name = "chkLegend"
        Me.chkLegend.Size = New System.Drawing.Size(75, 22)
        Me.chkLegend.TabIndex = 1
        Me.chkLegend.Text = "Legend"
        Me.chkLegend.UseVisualStyleBackColor = True
        '
        'chkTitle_Graph
        '
        Me.chkTitle_Graph.AutoSize = True
        Me.chkTitle_Graph.Location = New System.Drawing.Point(8, 15)
        Me.chkTitle_Graph.Margin = New System.Windows.Forms.Padding(4)
        Me.chkTitle_Graph.Name = "chkTitle_Graph"
        Me.chkTitle_Graph.Size = New System.Drawing.Size(99, 22)
        Me.chkTitle_Graph.TabIndex = 0
        Me.chkTitle_Graph.Text = "Graph Title"
        Me.chkTitle_Graph.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblOpt_Graf)
        Me.TabPage2.Controls.Add(Me.btnGraphTitle_2)
        Me.TabPage2.Controls.Add(Me.rtxtGraphTitle)
        Me.TabPage2.Controls.Add(Me.btnGraphTitle_1)
        Me.TabPage2.Controls.Add(Me.txtTitle_Graf)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(512, 114)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Title"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblOpt_Graf
        '
        Me.lblOpt_Graf.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblOpt_Graf.Location = New System.Drawing.Point(0, 89)
        Me.lblOpt_Graf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpt_Graf.Name = "lblOpt_Graf"
        Me.lblOpt_Graf.Size = New System.Drawing.Size(505, 18)
        Me.lblOpt_Graf.TabIndex = 20
        Me.lblOpt_Graf.Text = "Option: Press Shift+Space to start a new line in graph text at cursor location"
        Me.lblOpt_Graf.Visible = False
        '
        'btnGraphTitle_2
        '
        Me.btnGraphTitle_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnGraphTitle_2.Location = New System.Drawing.Point(475, 7)
        Me.btnGraphTitle_2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGraphTitle_2.Name = "btnGraphTitle_2"
        Me.btnGraphTitle_2.Size = New System.Drawing.Size(29, 27)
        Me.btnGraphTitle_2.TabIndex = 3
        Me.btnGraphTitle_2.Text = "X"
        Me.btnGraphTitle_2.UseVisualStyleBackColor = True
        Me.btnGraphTitle_2.Visible = False
        '
        'rtxtGraphTitle
        '
        Me.rtxtGraphTitle.DetectUrls = False
        Me.rtxtGraphTitle.Location = New System.Drawing.Point(8, 10)
        Me.rtxtGraphTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.rtxtGraphTitle.Name = "rtxtGraphTitle"
        Me.rtxtGraphTitle.Size = New System.Drawing.Size(12, 85)
        Me.rtxtGraphTitle.TabIndex = 2
        Me.rtxtGraphTitle.Text = ""
        Me.rtxtGraphTitle.Visible = False
        Me.rtxtGraphTitle.WordWrap = False
        '
        'btnGraphTitle_1
        '
        Me.btnGraphTitle_1.Font = New System.Drawing.Font("Wingdings 3", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(2, Byte))
        Me.btnGraphTitle_1.Location = New System.Drawing.Point(475, 69)
        Me.btnGraphTitle_1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGraphTitle_1.Name = "btnGraphTitle_1"
        Me.btnGraphTitle_1.Size = New System.Drawing.Size(29, 27)
        Me.btnGraphTitle_1.TabIndex = 1
        Me.btnGraphTitle_1.Text = "‚"
        Me.btnGraphTitle_1.UseVisualStyleBackColor = True
        Me.btnGraphTitle_1.Visible = False
        '
        'txtTitle_Graf
        '
        Me.txtTitle_Graf.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtTitle_Graf.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTitle_Graf.Location = New System.Drawing.Point(8, 42)
        Me.txtTitle_Graf.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTitle_Graf.Name = "txtTitle_Graf"
        Me.txtTitle_Graf.Size = New System.Drawing.Size(484, 24)
        Me.txtTitle_Graf.TabIndex = 0
        Me.txtTitle_Graf.Text = "Title"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblOpt_X)
        Me.TabPage3.Controls.Add(Me.RichTextBox2)
        Me.TabPage3.Controls.Add(Me.pnlUpDownIncrement_X)
        Me.TabPage3.Controls.Add(Me.btnXaxisfTitle_2)
        Me.TabPage3.Controls.Add(Me.btnXaxisfTitle_1)
        Me.TabPage3.Controls.Add(Me.lblTitle_2)
        Me.TabPage3.Controls.Add(Me.txtTitle_X)
        Me.TabPage3.Controls.Add(Me.lblRangeX)
        Me.TabPage3.Controls.Add(Me.lblXHi)
        Me.TabPage3.Controls.Add(Me.lblXLow)
        Me.TabPage3.Controls.Add(Me.txtLimX_Hi)
        Me.TabPage3.Controls.Add(Me.txtLimX_Lo)
        Me.TabPage3.Controls.Add(Me.chkLogFormX)
        Me.TabPage3.Controls.Add(Me.lblIncrement_0)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(512, 114)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "X-Axis"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblOpt_X
        '
        Me.lblOpt_X.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblOpt_X.Location = New System.Drawing.Point(0, 89)
        Me.lblOpt_X.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpt_X.Name = "lblOpt_X"
        Me.lblOpt_X.Size = New System.Drawing.Size(505, 18)
        Me.lblOpt_X.TabIndex = 19
        Me.lblOpt_X.Text = "Option: Press Shift+Space to start a new line in graph text at cursor location"
        Me.lblOpt_X.Visible = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.DetectUrls = False
        Me.RichTextBox2.Location = New System.Drawing.Point(53, 10)
        Me.RichTextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(12, 85)
        Me.RichTextBox2.TabIndex = 7
        Me.RichTextBox2.Text = ""
        Me.RichTextBox2.Visible = False
        Me.RichTextBox2.WordWrap = False
        '
        'pnlUpDownIncrement_X
        '
        Me.pnlUpDownIncrement_X.Controls.Add(Me.btnIncX_down)
        Me.pnlUpDownIncrement_X.Controls.Add(Me.btnIncX_up)
        Me.pnlUpDownIncrement_X.Location = New System.Drawing.Point(284, 4)
        Me.pnlUpDownIncrement_X.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlUpDownIncrement_X.Name = "pnlUpDownIncrement_X"
        Me.pnlUpDownIncrement_X.Size = New System.Drawing.Size(40, 53)
        Me.pnlUpDownIncrement_X.TabIndex = 18
        '
        'btnIncX_down
        '
        Me.btnIncX_down.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnIncX_down.Location = New System.Drawing.Point(9, 27)
        Me.btnIncX_down.Margin = New System.Windows.Forms.Padding(4)
        Me.btnIncX_down.Name = "btnIncX_down"
        Me.btnIncX_down.Size = New System.Drawing.Size(29, 25)
        Me.btnIncX_down.TabIndex = 17
        Me.btnIncX_down.Text = "q"
        Me.btnIncX_down.UseVisualStyleBackColor = True
        '
        'btnIncX_up
        '
        Me.btnIncX_up.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(2, Byte))
        Me.btnIncX_up.Location = New System.Drawing.Point(9, 0)
        Me.btnIncX_up.Margin = New System.Windows.Forms.Padding(4)
        Me.btnIncX_up.Name = "btnIncX_up"
        Me.btnIncX_up.Size = New System.Drawing.Size(29, 25)
        Me.btnIncX_up.TabIndex = 16
        Me.btnIncX_up.Text = "p"
        Me.btnIncX_up.UseVisualStyleBackColor = True
        '
        'btnXaxisfTitle_2
        '
        Me.btnXaxisfTitle_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnXaxisfTitle_2.Location = New System.Drawing.Point(473, 4)
        Me.btnXaxisfTitle_2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXaxisfTitle_2.Name = "btnXaxisfTitle_2"
        Me.btnXaxisfTitle_2.Size = New System.Drawing.Size(29, 27)
        Me.btnXaxisfTitle_2.TabIndex = 9
        Me.btnXaxisfTitle_2.Text = "X"
        Me.btnXaxisfTitle_2.UseVisualStyleBackColor = True
        Me.btnXaxisfTitle_2.Visible = False
        '
        'btnXaxisfTitle_1
        '
        Me.btnXaxisfTitle_1.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnXaxisfTitle_1.Location = New System.Drawing.Point(465, 66)
        Me.btnXaxisfTitle_1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXaxisfTitle_1.Name = "btnXaxisfTitle_1"
        Me.btnXaxisfTitle_1.Size = New System.Drawing.Size(29, 27)
        Me.btnXaxisfTitle_1.TabIndex = 8
        Me.btnXaxisfTitle_1.Text = "‚"
        Me.btnXaxisfTitle_1.UseVisualStyleBackColor = True
        Me.btnXaxisfTitle_1.Visible = False
        '
        'lblTitle_2
        '
        Me.lblTitle_2.AutoSize = True
        Me.lblTitle_2.Location = New System.Drawing.Point(7, 63)
        Me.lblTitle_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle_2.Name = "lblTitle_2"
        Me.lblTitle_2.Size = New System.Drawing.Size(43, 18)
        Me.lblTitle_2.TabIndex = 6
        Me.lblTitle_2.Text = "Label"
        '
        'txtTitle_X
        '
        Me.txtTitle_X.AcceptsReturn = True
        Me.txtTitle_X.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtTitle_X.Location = New System.Drawing.Point(53, 59)
        Me.txtTitle_X.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTitle_X.Name = "txtTitle_X"
        Me.txtTitle_X.Size = New System.Drawing.Size(439, 24)
        Me.txtTitle_X.TabIndex = 5
        '
        'lblRangeX
        '
        Me.lblRangeX.AutoSize = True
        Me.lblRangeX.Location = New System.Drawing.Point(4, 4)
        Me.lblRangeX.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRangeX.Name = "lblRangeX"
        Me.lblRangeX.Size = New System.Drawing.Size(118, 18)
        Me.lblRangeX.TabIndex = 4
        Me.lblRangeX.Text = "Range of values:"
        '
        'lblXHi
        '
        Me.lblXHi.AutoSize = True
        Me.lblXHi.Location = New System.Drawing.Point(149, 28)
        Me.lblXHi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblXHi.Name = "lblXHi"
        Me.lblXHi.Size = New System.Drawing.Size(30, 18)
        Me.lblXHi.TabIndex = 3
        Me.lblXHi.Text = "To:"
        '
        'lblXLow
        '
        Me.lblXLow.AutoSize = True
        Me.lblXLow.Location = New System.Drawing.Point(7, 28)
        Me.lblXLow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblXLow.Name = "lblXLow"
        Me.lblXLow.Size = New System.Drawing.Size(48, 18)
        Me.lblXLow.TabIndex = 2
        Me.lblXLow.Text = "From:"
        '
        'txtLimX_Hi
        '
        Me.txtLimX_Hi.Location = New System.Drawing.Point(180, 25)
        Me.txtLimX_Hi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLimX_Hi.Name = "txtLimX_Hi"
        Me.txtLimX_Hi.Size = New System.Drawing.Size(92, 24)
        Me.txtLimX_Hi.TabIndex = 1
        '
        'txtLimX_Lo
        '
        Me.txtLimX_Lo.Location = New System.Drawing.Point(53, 25)
        Me.txtLimX_Lo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLimX_Lo.Name = "txtLimX_Lo"
        Me.txtLimX_Lo.Size = New System.Drawing.Size(92, 24)
        Me.txtLimX_Lo.TabIndex = 0
        '
        'chkLogFormX
        '
        Me.chkLogFormX.AutoSize = True
        Me.chkLogFormX.Location = New System.Drawing.Point(404, 28)
        Me.chkLogFormX.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLogFormX.Name = "chkLogFormX"
        Me.chkLogFormX.Size = New System.Drawing.Size(91, 22)
        Me.chkLogFormX.TabIndex = 12
        Me.chkLogFormX.Text = "Log scale"
        Me.chkLogFormX.UseVisualStyleBackColor = True
        '
        'lblIncrement_0
        '
        Me.lblIncrement_0.AutoSize = True
        Me.lblIncrement_0.Location = New System.Drawing.Point(325, 20)
        Me.lblIncrement_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIncrement_0.Name = "lblIncrement_0"
        Me.lblIncrement_0.Size = New System.Drawing.Size(73, 18)
        Me.lblIncrement_0.TabIndex = 11
        Me.lblIncrement_0.Text = "Major unit"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lblOpt_Y)
        Me.TabPage4.Controls.Add(Me.RichTextBox3)
        Me.TabPage4.Controls.Add(Me.pnlUpDownIncrement_Y)
        Me.TabPage4.Controls.Add(Me.btnYaxisfTitle_2)
        Me.TabPage4.Controls.Add(Me.btnYaxisfTitle_1)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.txtTitle_Y)
        Me.TabPage4.Controls.Add(Me.lblRangeY)
        Me.TabPage4.Controls.Add(Me.lblYHi)
        Me.TabPage4.Controls.Add(Me.lblYLow)
        Me.TabPage4.Controls.Add(Me.txtLimY_Lo)
        Me.TabPage4.Controls.Add(Me.txtLimY_Hi)
        Me.TabPage4.Controls.Add(Me.chkLogFormY)
        Me.TabPage4.Controls.Add(Me.lblIncrement_1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(512, 114)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Y-Axis"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lblOpt_Y
        '
        Me.lblOpt_Y.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblOpt_Y.Location = New System.Drawing.Point(0, 89)
        Me.lblOpt_Y.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpt_Y.Name = "lblOpt_Y"
        Me.lblOpt_Y.Size = New System.Drawing.Size(505, 18)
        Me.lblOpt_Y.TabIndex = 20
        Me.lblOpt_Y.Text = "Option: Press Shift+Space to start a new line in graph text at cursor location"
        Me.lblOpt_Y.Visible = False
        '
        'RichTextBox3
        '
        Me.RichTextBox3.DetectUrls = False
        Me.RichTextBox3.Location = New System.Drawing.Point(53, 10)
        Me.RichTextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(12, 85)
        Me.RichTextBox3.TabIndex = 11
        Me.RichTextBox3.Text = ""
        Me.RichTextBox3.Visible = False
        Me.RichTextBox3.WordWrap = False
        '
        'pnlUpDownIncrement_Y
        '
        Me.pnlUpDownIncrement_Y.Controls.Add(Me.btnIncY_down)
        Me.pnlUpDownIncrement_Y.Controls.Add(Me.btnIncY_up)
        Me.pnlUpDownIncrement_Y.Location = New System.Drawing.Point(284, 4)
        Me.pnlUpDownIncrement_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlUpDownIncrement_Y.Name = "pnlUpDownIncrement_Y"
        Me.pnlUpDownIncrement_Y.Size = New System.Drawing.Size(44, 53)
        Me.pnlUpDownIncrement_Y.TabIndex = 17
        '
        'btnIncY_down
        '
        Me.btnIncY_down.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnIncY_down.Location = New System.Drawing.Point(9, 27)
        Me.btnIncY_down.Margin = New System.Windows.Forms.Padding(4)
        Me.btnIncY_down.Name = "btnIncY_down"
        Me.btnIncY_down.Size = New System.Drawing.Size(29, 25)
        Me.btnIncY_down.TabIndex = 17
        Me.btnIncY_down.Text = "q"
        Me.btnIncY_down.UseVisualStyleBackColor = True
        '
        'btnIncY_up
        '
        Me.btnIncY_up.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnIncY_up.Location = New System.Drawing.Point(9, 0)
        Me.btnIncY_up.Margin = New System.Windows.Forms.Padding(4)
        Me.btnIncY_up.Name = "btnIncY_up"
        Me.btnIncY_up.Size = New System.Drawing.Size(29, 25)
        Me.btnIncY_up.TabIndex = 16
        Me.btnIncY_up.Text = "p"
        Me.btnIncY_up.UseVisualStyleBackColor = True
        '
        'btnYaxisfTitle_2
        '
        Me.btnYaxisfTitle_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnYaxisfTitle_2.Location = New System.Drawing.Point(473, 4)
        Me.btnYaxisfTitle_2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnYaxisfTitle_2.Name = "btnYaxisfTitle_2"
        Me.btnYaxisfTitle_2.Size = New System.Drawing.Size(29, 27)
        Me.btnYaxisfTitle_2.TabIndex = 10
        Me.btnYaxisfTitle_2.Text = "X"
        Me.btnYaxisfTitle_2.UseVisualStyleBackColor = True
        Me.btnYaxisfTitle_2.Visible = False
        '
        'btnYaxisfTitle_1
        '
        Me.btnYaxisfTitle_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnYaxisfTitle_1.Font = New System.Drawing.Font("Wingdings 3", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnYaxisfTitle_1.Location = New System.Drawing.Point(465, 66)
        Me.btnYaxisfTitle_1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnYaxisfTitle_1.Name = "btnYaxisfTitle_1"
        Me.btnYaxisfTitle_1.Size = New System.Drawing.Size(29, 27)
        Me.btnYaxisfTitle_1.TabIndex = 9
        Me.btnYaxisfTitle_1.Text = "‚"
        Me.btnYaxisfTitle_1.UseVisualStyleBackColor = True
        Me.btnYaxisfTitle_1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 63)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 18)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Label"
        '
        'txtTitle_Y
        '
        Me.txtTitle_Y.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtTitle_Y.Location = New System.Drawing.Point(53, 59)
        Me.txtTitle_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTitle_Y.Name = "txtTitle_Y"
        Me.txtTitle_Y.Size = New System.Drawing.Size(439, 24)
        Me.txtTitle_Y.TabIndex = 6
        '
        'lblRangeY
        '
        Me.lblRangeY.AutoSize = True
        Me.lblRangeY.Location = New System.Drawing.Point(4, 4)
        Me.lblRangeY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRangeY.Name = "lblRangeY"
        Me.lblRangeY.Size = New System.Drawing.Size(118, 18)
        Me.lblRangeY.TabIndex = 5
        Me.lblRangeY.Text = "Range of values:"
        '
        'lblYHi
        '
        Me.lblYHi.AutoSize = True
        Me.lblYHi.Location = New System.Drawing.Point(149, 28)
        Me.lblYHi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYHi.Name = "lblYHi"
        Me.lblYHi.Size = New System.Drawing.Size(30, 18)
        Me.lblYHi.TabIndex = 4
        Me.lblYHi.Text = "To:"
        '
        'lblYLow
        '
        Me.lblYLow.AutoSize = True
        Me.lblYLow.Location = New System.Drawing.Point(7, 28)
        Me.lblYLow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYLow.Name = "lblYLow"
        Me.lblYLow.Size = New System.Drawing.Size(48, 18)
        Me.lblYLow.TabIndex = 3
        Me.lblYLow.Text = "From:"
        '
        'txtLimY_Lo
        '
        Me.txtLimY_Lo.Location = New System.Drawing.Point(53, 25)
        Me.txtLimY_Lo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLimY_Lo.Name = "txtLimY_Lo"
        Me.txtLimY_Lo.Size = New System.Drawing.Size(92, 24)
        Me.txtLimY_Lo.TabIndex = 2
        '
        'txtLimY_Hi
        '
        Me.txtLimY_Hi.Location = New System.Drawing.Point(180, 25)
        Me.txtLimY_Hi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLimY_Hi.Name = "txtLimY_Hi"
        Me.txtLimY_Hi.Size = New System.Drawing.Size(92, 24)
        Me.txtLimY_Hi.TabIndex = 1
        '
        'chkLogFormY
        '
        Me.chkLogFormY.AutoSize = True
        Me.chkLogFormY.Location = New System.Drawing.Point(404, 28)
        Me.chkLogFormY.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLogFormY.Name = "chkLogFormY"
        Me.chkLogFormY.Size = New System.Drawing.Size(91, 22)
        Me.chkLogFormY.TabIndex = 14
        Me.chkLogFormY.Text = "Log scale"
        Me.chkLogFormY.UseVisualStyleBackColor = True
        '
        'lblIncrement_1
        '
        Me.lblIncrement_1.AutoSize = True
        Me.lblIncrement_1.Location = New System.Drawing.Point(325, 20)
        Me.lblIncrement_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIncrement_1.Name = "lblIncrement_1"
        Me.lblIncrement_1.Size = New System.Drawing.Size(73, 18)
        Me.lblIncrement_1.TabIndex = 13
        Me.lblIncrement_1.Text = "Major unit"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lblOpt_Series)
        Me.TabPage5.Controls.Add(Me.txtSeries_Ktr)
        Me.TabPage5.Controls.Add(Me.txtSeries_Prj)
        Me.TabPage5.Controls.Add(Me.txtSeries_Crv)
        Me.TabPage5.Controls.Add(Me.chkSeries_Ktr)
        Me.TabPage5.Controls.Add(Me.chkSeries_Prj)
        Me.TabPage5.Controls.Add(Me.chkSeries_Crv)
        Me.TabPage5.Controls.Add(Me.txtSeries_Dat)
        Me.TabPage5.Controls.Add(Me.chkSeries_Dat)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(512, 114)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Series"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lblOpt_Series
        '
        Me.lblOpt_Series.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblOpt_Series.Location = New System.Drawing.Point(0, 89)
        Me.lblOpt_Series.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpt_Series.Name = "lblOpt_Series"
        Me.lblOpt_Series.Size = New System.Drawing.Size(505, 18)
        Me.lblOpt_Series.TabIndex = 20
        Me.lblOpt_Series.Text = "Option: Press Shift+Space to start a new line in graph text at cursor location"
        Me.lblOpt_Series.Visible = False
        '
        'txtSeries_Ktr
        '
        Me.txtSeries_Ktr.Location = New System.Drawing.Point(311, 59)
        Me.txtSeries_Ktr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSeries_Ktr.Name = "txtSeries_Ktr"
        Me.txtSeries_Ktr.Size = New System.Drawing.Size(112, 24)
        Me.txtSeries_Ktr.TabIndex = 7
        '
        'txtSeries_Prj
        '
        Me.txtSeries_Prj.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtSeries_Prj.Location = New System.Drawing.Point(311, 18)
        Me.txtSeries_Prj.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSeries_Prj.Name = "txtSeries_Prj"
        Me.txtSeries_Prj.Size = New System.Drawing.Size(112, 24)
        Me.txtSeries_Prj.TabIndex = 6
        '
        'txtSeries_Crv
        '
        Me.txtSeries_Crv.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtSeries_Crv.Location = New System.Drawing.Point(95, 59)
        Me.txtSeries_Crv.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSeries_Crv.Name = "txtSeries_Crv"
        Me.txtSeries_Crv.Size = New System.Drawing.Size(112, 24)
        Me.txtSeries_Crv.TabIndex = 5
        '
        'chkSeries_Ktr
        '
        Me.chkSeries_Ktr.AutoSize = True
        Me.chkSeries_Ktr.Location = New System.Drawing.Point(283, 63)
        Me.chkSeries_Ktr.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSeries_Ktr.Name = "chkSeries_Ktr"
        Me.chkSeries_Ktr.Size = New System.Drawing.Size(15, 14)
        Me.chkSeries_Ktr.TabIndex = 4
        Me.chkSeries_Ktr.UseVisualStyleBackColor = True
        '
        'chkSeries_Prj
        '
        Me.chkSeries_Prj.AutoSize = True
        Me.chkSeries_Prj.Location = New System.Drawing.Point(283, 22)
        Me.chkSeries_Prj.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSeries_Prj.Name = "chkSeries_Prj"
        Me.chkSeries_Prj.Size = New System.Drawing.Size(15, 14)
        Me.chkSeries_Prj.TabIndex = 3
        Me.chkSeries_Prj.UseVisualStyleBackColor = True
        '
        'chkSeries_Crv
        '
        Me.chkSeries_Crv.AutoSize = True
        Me.chkSeries_Crv.Location = New System.Drawing.Point(67, 63)
        Me.chkSeries_Crv.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSeries_Crv.Name = "chkSeries_Crv"
        Me.chkSeries_Crv.Size = New System.Drawing.Size(15, 14)
        Me.chkSeries_Crv.TabIndex = 2
        Me.chkSeries_Crv.UseVisualStyleBackColor = True
        '
        'txtSeries_Dat
        '
        Me.txtSeries_Dat.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtSeries_Dat.Location = New System.Drawing.Point(95, 18)
        Me.txtSeries_Dat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSeries_Dat.Name = "txtSeries_Dat"
        Me.txtSeries_Dat.Size = New System.Drawing.Size(112, 24)
        Me.txtSeries_Dat.TabIndex = 1
        '
        'chkSeries_Dat
        '
        Me.chkSeries_Dat.AutoSize = True
        Me.chkSeries_Dat.Location = New System.Drawing.Point(67, 22)
        Me.chkSeries_Dat.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSeries_Dat.Name = "chkSeries_Dat"
        Me.chkSeries_Dat.Size = New System.Drawing.Size(15, 14)
        Me.chkSeries_Dat.TabIndex = 0
        Me.chkSeries_Dat.UseVisualStyleBackColor = True
        '
        'GraphOptions_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(531, 148)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Location = New System.Drawing.Point(0, 500)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(547, 187)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(547, 187)
        Me.Name = "GraphOptions_form"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Graph options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.pnlUpDownIncrement_X.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.pnlUpDownIncrement_Y.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents chkGridMinor As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridMajor As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogLin As System.Windows.Forms.CheckBox
    Friend WithEvents chkDataRng As System.Windows.Forms.CheckBox
    Friend WithEvents chkRsq As System.Windows.Forms.CheckBox
    Friend WithEvents chkEqn As System.Windows.Forms.CheckBox
    Friend WithEvents chkAxisLbl_Y As System.Windows.Forms.CheckBox
    Friend WithEvents chkAxisLbl_X As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegend As System.Windows.Forms.CheckBox
    Friend WithEvents chkTitle_Graph As System.Windows.Forms.CheckBox
    Friend WithEvents txtTitle_Graf As System.Windows.Forms.TextBox
    Friend WithEvents btnGraphTitle_1 As System.Windows.Forms.Button
    Friend WithEvents rtxtGraphTitle As System.Windows.Forms.RichTextBox
    Friend WithEvents btnGraphTitle_2 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lblRangeX As System.Windows.Forms.Label
    Friend WithEvents lblXHi As System.Windows.Forms.Label
    Friend WithEvents lblXLow As System.Windows.Forms.Label
    Friend WithEvents txtLimX_Hi As System.Windows.Forms.TextBox
    Friend WithEvents txtLimX_Lo As System.Windows.Forms.TextBox
    Friend WithEvents lblRangeY As System.Windows.Forms.Label
    Friend WithEvents lblYHi As System.Windows.Forms.Label
    Friend WithEvents lblYLow As System.Windows.Forms.Label
    Friend WithEvents txtLimY_Lo As System.Windows.Forms.TextBox
    Friend WithEvents txtLimY_Hi As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle_2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle_X As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTitle_Y As System.Windows.Forms.TextBox
    Friend WithEvents btnXaxisfTitle_2 As System.Windows.Forms.Button
    Friend WithEvents btnXaxisfTitle_1 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnYaxisfTitle_2 As System.Windows.Forms.Button
    Friend WithEvents btnYaxisfTitle_1 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents chkLogFormX As System.Windows.Forms.CheckBox
    Friend WithEvents lblIncrement_0 As System.Windows.Forms.Label
    Friend WithEvents chkLogFormY As System.Windows.Forms.CheckBox
    Friend WithEvents lblIncrement_1 As System.Windows.Forms.Label
    Friend WithEvents txtSeries_Ktr As System.Windows.Forms.TextBox
    Friend WithEvents txtSeries_Prj As System.Windows.Forms.TextBox
    Friend WithEvents txtSeries_Crv As System.Windows.Forms.TextBox
    Friend WithEvents chkSeries_Ktr As System.Windows.Forms.CheckBox
    Friend WithEvents chkSeries_Prj As System.Windows.Forms.CheckBox
    Friend WithEvents chkSeries_Crv As System.Windows.Forms.CheckBox
    Friend WithEvents txtSeries_Dat As System.Windows.Forms.TextBox
    Friend WithEvents chkSeries_Dat As System.Windows.Forms.CheckBox
    Friend WithEvents pnlUpDownIncrement_Y As System.Windows.Forms.Panel
    Friend WithEvents btnIncY_down As System.Windows.Forms.Button
    Friend WithEvents btnIncY_up As System.Windows.Forms.Button
    Friend WithEvents pnlUpDownIncrement_X As System.Windows.Forms.Panel
    Friend WithEvents btnIncX_down As System.Windows.Forms.Button
    Friend WithEvents btnIncX_up As System.Windows.Forms.Button
    Friend WithEvents lblOpt_X As System.Windows.Forms.Label
    Friend WithEvents lblOpt_Graf As System.Windows.Forms.Label
    Friend WithEvents lblOpt_Y As System.Windows.Forms.Label
    Friend WithEvents lblOpt_Series As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
End Class
