<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InitOpen_form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InitOpen_form))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel_Form = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlNavigate = New System.Windows.Forms.Panel()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlCoverTabs = New System.Windows.Forms.Panel()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.Init = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_Init = New System.Windows.Forms.TableLayoutPanel()
        Me.grpAction = New System.Windows.Forms.GroupBox()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.optExistingApp = New System.Windows.Forms.RadioButton()
        Me.imgNew = New System.Windows.Forms.PictureBox()
        Me.imgOpen = New System.Windows.Forms.PictureBox()
        Me.optStartNewApp = New System.Windows.Forms.RadioButton()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.NewApp = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel_NewApp = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel_Form.SuspendLayout()
        Me.pnlNavigate.SuspendLayout()
        Me.pnlCoverTabs.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.Init.SuspendLayout()
        Me.TableLayoutPanel_Init.SuspendLayout()
        Me.grpAction.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        CType(Me.imgNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NewApp.SuspendLayout()
        Me.TableLayoutPanel_NewApp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 500
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'TableLayoutPanel_Form
        '
        Me.TableLayoutPanel_Form.ColumnCount = 1
        Me.TableLayoutPanel_Form.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlNavigate, 0, 1)
        Me.TableLayoutPanel_Form.Controls.Add(Me.pnlCoverTabs, 0, 0)
        Me.TableLayoutPanel_Form.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Form.Location = New System.Drawing.Point(20, 16)
        Me.TableLayoutPanel_Form.Name = "TableLayoutPanel_Form"
        Me.TableLayoutPanel_Form.RowCount = 2
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Form.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel_Form.Size = New System.Drawing.Size(539, 421)
        Me.TableLayoutPanel_Form.TabIndex = 15
        '
        'pnlNavigate
        '
        Me.pnlNavigate.Controls.Add(Me.btnBack)
        Me.pnlNavigate.Controls.Add(Me.btnOK)
        Me.pnlNavigate.Controls.Add(Me.btnCancel)
        Me.pnlNavigate.Controls.Add(Me.btnHelp)
        Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNavigate.Location = New System.Drawing.Point(3, 385)
        Me.pnlNavigate.Name = "pnlNavigate"
        Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(7, 2, 5, 1)
        Me.pnlNavigate.Size = New System.Drawing.Size(533, 33)
        Me.pnlNavigate.TabIndex = 0
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(326, 2)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(100, 30)
        Me.btnBack.TabIndex = 10
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnBack.Visible = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(428, 2)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(224, 2)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnHelp.Location = New System.Drawing.Point(7, 2)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnHelp.Size = New System.Drawing.Size(100, 30)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHelp.UseVisualStyleBackColor = False
        Me.btnHelp.Visible = False
        '
        'pnlCoverTabs
        '
        Me.pnlCoverTabs.Controls.Add(Me.TabControl)
        Me.pnlCoverTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCoverTabs.Location = New System.Drawing.Point(3, 3)
        Me.pnlCoverTabs.Name = "pnlCoverTabs"
        Me.pnlCoverTabs.Size = New System.Drawing.Size(533, 376)
        Me.pnlCoverTabs.TabIndex = 12
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl.Controls.Add(Me.Init)
        Me.TabControl.Controls.Add(Me.NewApp)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(60, 20)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(533, 376)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.TabIndex = 11
        '
        'Init
        '
        Me.Init.Controls.Add(Me.TableLayoutPanel_Init)
        Me.Init.Location = New System.Drawing.Point(4, 24)
        Me.Init.Name = "Init"
        Me.Init.Padding = New System.Windows.Forms.Padding(3)
        Me.Init.Size = New System.Drawing.Size(525, 348)
        Me.Init.TabIndex = 0
        Me.Init.Text = "Init"
        Me.Init.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Init
        '
        Me.TableLayoutPanel_Init.ColumnCount = 1
        Me.TableLayoutPanel_Init.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Init.Controls.Add(Me.grpAction, 0, 0)
        Me.TableLayoutPanel_Init.Controls.Add(Me.lstFiles, 0, 1)
        Me.TableLayoutPanel_Init.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_Init.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.TableLayoutPanel_Init.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_Init.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_Init.Name = "TableLayoutPanel_Init"
        Me.TableLayoutPanel_Init.RowCount = 3
        Me.TableLayoutPanel_Init.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 147.0!))
        Me.TableLayoutPanel_Init.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_Init.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel_Init.Size = New System.Drawing.Size(519, 342)
        Me.TableLayoutPanel_Init.TabIndex = 10
        '
        'grpAction
        '
        Me.grpAction.BackColor = System.Drawing.SystemColors.Control
        Me.grpAction.Controls.Add(Me.pnlAction)
        Me.grpAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.grpAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpAction.Location = New System.Drawing.Point(4, 5)
        Me.grpAction.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpAction.Size = New System.Drawing.Size(511, 137)
        Me.grpAction.TabIndex = 1
        Me.grpAction.TabStop = False
        Me.grpAction.Text = "Action:"
        '
        'pnlAction
        '
        Me.pnlAction.Controls.Add(Me.optExistingApp)
        Me.pnlAction.Controls.Add(Me.imgNew)
        Me.pnlAction.Controls.Add(Me.imgOpen)
        Me.pnlAction.Controls.Add(Me.optStartNewApp)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAction.Location = New System.Drawing.Point(4, 22)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(503, 110)
        Me.pnlAction.TabIndex = 6
        '
        'optExistingApp
        '
        Me.optExistingApp.AutoSize = True
        Me.optExistingApp.BackColor = System.Drawing.SystemColors.Control
        Me.optExistingApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExistingApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optExistingApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExistingApp.Location = New System.Drawing.Point(86, 56)
        Me.optExistingApp.Margin = New System.Windows.Forms.Padding(2)
        Me.optExistingApp.Name = "optExistingApp"
        Me.optExistingApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExistingApp.Size = New System.Drawing.Size(287, 44)
        Me.optExistingApp.TabIndex = 5
        Me.optExistingApp.Text = "Open an Existing Sampling File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(sample data or sample plan)"
        Me.optExistingApp.UseVisualStyleBackColor = False
        '
        'imgNew
        '
        Me.imgNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgNew.Image = CType(resources.GetObject("imgNew.Image"), System.Drawing.Image)
        Me.imgNew.Location = New System.Drawing.Point(16, 14)
        Me.imgNew.Margin = New System.Windows.Forms.Padding(2)
        Me.imgNew.Name = "imgNew"
        Me.imgNew.Size = New System.Drawing.Size(35, 35)
        Me.imgNew.TabIndex = 6
        Me.imgNew.TabStop = False
        '
        'imgOpen
        '
        Me.imgOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgOpen.Image = CType(resources.GetObject("imgOpen.Image"), System.Drawing.Image)
        Me.imgOpen.InitialImage = CType(resources.GetObject("imgOpen.InitialImage"), System.Drawing.Image)
        Me.imgOpen.Location = New System.Drawing.Point(16, 64)
        Me.imgOpen.Margin = New System.Windows.Forms.Padding(2)
        Me.imgOpen.Name = "imgOpen"
        Me.imgOpen.Size = New System.Drawing.Size(35, 35)
        Me.imgOpen.TabIndex = 7
        Me.imgOpen.TabStop = False
        '
        'optStartNewApp
        '
        Me.optStartNewApp.AutoSize = True
        Me.optStartNewApp.BackColor = System.Drawing.SystemColors.Control
        Me.optStartNewApp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStartNewApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optStartNewApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStartNewApp.Location = New System.Drawing.Point(86, 16)
        Me.optStartNewApp.Margin = New System.Windows.Forms.Padding(2)
        Me.optStartNewApp.Name = "optStartNewApp"
        Me.optStartNewApp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStartNewApp.Size = New System.Drawing.Size(334, 24)
        Me.optStartNewApp.TabIndex = 1
        Me.optStartNewApp.Text = "Start a New Sampling Application"
        Me.optStartNewApp.UseVisualStyleBackColor = False
        '
        'lstFiles
        '
        Me.lstFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lstFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFiles.Enabled = False
        Me.lstFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFiles.HorizontalScrollbar = True
        Me.lstFiles.ItemHeight = 18
        Me.lstFiles.Location = New System.Drawing.Point(4, 152)
        Me.lstFiles.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFiles.Size = New System.Drawing.Size(511, 182)
        Me.lstFiles.TabIndex = 2
        '
        'NewApp
        '
        Me.NewApp.Controls.Add(Me.TableLayoutPanel_NewApp)
        Me.NewApp.Location = New System.Drawing.Point(4, 24)
        Me.NewApp.Name = "NewApp"
        Me.NewApp.Padding = New System.Windows.Forms.Padding(3)
        Me.NewApp.Size = New System.Drawing.Size(525, 348)
        Me.NewApp.TabIndex = 1
        Me.NewApp.Text = "NewApp"
        Me.NewApp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_NewApp
        '
        Me.TableLayoutPanel_NewApp.ColumnCount = 1
        Me.TableLayoutPanel_NewApp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_NewApp.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel_NewApp.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel_NewApp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_NewApp.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel_NewApp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel_NewApp.Name = "TableLayoutPanel_NewApp"
        Me.TableLayoutPanel_NewApp.RowCount = 3
        Me.TableLayoutPanel_NewApp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel_NewApp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_NewApp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_NewApp.Size = New System.Drawing.Size(519, 342)
        Me.TableLayoutPanel_NewApp.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 226)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(519, 111)
        Me.Label3.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(11, 12, 13, 12)
        Me.GroupBox1.Size = New System.Drawing.Size(519, 225)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sampling Application"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 20
        Me.ListBox1.Items.AddRange(New Object() {"1)  Attribute Sample Size", "2)  Attribute Sample Evaluation", "3)  Attribute Random Numbers", "4)  Variables Sample Size", "5)  Variables Random Numbers", "6)  Physical Unit Sample Selection", "7)  Dollar Unit Sample Selection", "8)  Physical Unit Sample Evaluation", "9)  Dollar Unit Sample Evaluation"})
        Me.ListBox1.Location = New System.Drawing.Point(11, 31)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(495, 184)
        Me.ListBox1.TabIndex = 0
        '
        'InitOpen_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(579, 453)
        Me.Controls.Add(Me.TableLayoutPanel_Form)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InitOpen_form"
        Me.Padding = New System.Windows.Forms.Padding(20, 16, 20, 16)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Initiate or Continue an Application"
        Me.TableLayoutPanel_Form.ResumeLayout(False)
        Me.pnlNavigate.ResumeLayout(False)
        Me.pnlCoverTabs.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.Init.ResumeLayout(False)
        Me.TableLayoutPanel_Init.ResumeLayout(False)
        Me.grpAction.ResumeLayout(False)
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        CType(Me.imgNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NewApp.ResumeLayout(False)
        Me.TableLayoutPanel_NewApp.ResumeLayout(False)
        Me.TableLayoutPanel_NewApp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel_Form As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlNavigate As System.Windows.Forms.Panel
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnlCoverTabs As System.Windows.Forms.Panel
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Init As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_Init As System.Windows.Forms.TableLayoutPanel
    Public WithEvents grpAction As System.Windows.Forms.GroupBox
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Private WithEvents optExistingApp As System.Windows.Forms.RadioButton
    Public WithEvents imgNew As System.Windows.Forms.PictureBox
    Public WithEvents imgOpen As System.Windows.Forms.PictureBox
    Private WithEvents optStartNewApp As System.Windows.Forms.RadioButton
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents NewApp As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_NewApp As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnBack As System.Windows.Forms.Button
End Class
