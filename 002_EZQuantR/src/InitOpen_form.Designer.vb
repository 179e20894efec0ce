<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InitOpen_form
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InitOpen_form))
		Me.grpAction = New System.Windows.Forms.GroupBox
		Me.pnlAction = New System.Windows.Forms.Panel
		Me.optExistingApp = New System.Windows.Forms.RadioButton
		Me.imgNew = New System.Windows.Forms.PictureBox
		Me.imgOpen = New System.Windows.Forms.PictureBox
		Me.optStartNewApp = New System.Windows.Forms.RadioButton
		Me.lstFiles = New System.Windows.Forms.ListBox
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.pnlNavigate = New System.Windows.Forms.Panel
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.lblBar = New System.Windows.Forms.Label
		Me.grpAction.SuspendLayout()
		Me.pnlAction.SuspendLayout()
		CType(Me.imgNew, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgOpen, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.pnlNavigate.SuspendLayout()
		Me.SuspendLayout()
		'
		'grpAction
		'
		Me.grpAction.BackColor = System.Drawing.SystemColors.Control
		Me.grpAction.Controls.Add(Me.pnlAction)
		Me.grpAction.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grpAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.grpAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpAction.Location = New System.Drawing.Point(14, 15)
		Me.grpAction.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
		Me.grpAction.Name = "grpAction"
		Me.grpAction.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
		Me.grpAction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpAction.Size = New System.Drawing.Size(551, 145)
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
		Me.pnlAction.Size = New System.Drawing.Size(543, 118)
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
		Me.optExistingApp.Size = New System.Drawing.Size(232, 44)
		Me.optExistingApp.TabIndex = 5
		Me.optExistingApp.Text = "Open an Existing Regression" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Application File"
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
		Me.optStartNewApp.Size = New System.Drawing.Size(277, 24)
		Me.optStartNewApp.TabIndex = 1
		Me.optStartNewApp.Text = "Start a New Regression Application"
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
		Me.lstFiles.Location = New System.Drawing.Point(14, 170)
		Me.lstFiles.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
		Me.lstFiles.Name = "lstFiles"
		Me.lstFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstFiles.Size = New System.Drawing.Size(551, 226)
		Me.lstFiles.TabIndex = 2
		'
		'ToolTip1
		'
		Me.ToolTip1.AutoPopDelay = 500
		Me.ToolTip1.InitialDelay = 500
		Me.ToolTip1.ReshowDelay = 100
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 1
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.pnlNavigate, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.lstFiles, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.grpAction, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.lblBar, 0, 2)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
		Me.TableLayoutPanel1.RowCount = 4
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(579, 453)
		Me.TableLayoutPanel1.TabIndex = 10
		'
		'pnlNavigate
		'
		Me.pnlNavigate.Controls.Add(Me.btnHelp)
		Me.pnlNavigate.Controls.Add(Me.btnCancel)
		Me.pnlNavigate.Controls.Add(Me.btnOK)
		Me.pnlNavigate.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlNavigate.Location = New System.Drawing.Point(13, 407)
		Me.pnlNavigate.Name = "pnlNavigate"
		Me.pnlNavigate.Padding = New System.Windows.Forms.Padding(3, 2, 5, 1)
		Me.pnlNavigate.Size = New System.Drawing.Size(553, 33)
		Me.pnlNavigate.TabIndex = 5
		'
		'btnHelp
		'
		Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
		Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Left
		Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnHelp.Location = New System.Drawing.Point(3, 2)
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
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
		Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancel.Location = New System.Drawing.Point(244, 2)
		Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCancel.Size = New System.Drawing.Size(100, 30)
		Me.btnCancel.TabIndex = 9
		Me.btnCancel.Text = "Exit"
		Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btnCancel.UseVisualStyleBackColor = False
		'
		'btnOK
		'
		Me.btnOK.BackColor = System.Drawing.SystemColors.Control
		Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOK.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOK.Location = New System.Drawing.Point(448, 2)
		Me.btnOK.Margin = New System.Windows.Forms.Padding(0)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOK.Size = New System.Drawing.Size(100, 30)
		Me.btnOK.TabIndex = 8
		Me.btnOK.Text = "OK"
		Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.btnOK.UseVisualStyleBackColor = False
		'
		'lblBar
		'
		Me.lblBar.AutoSize = True
		Me.lblBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblBar.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblBar.Location = New System.Drawing.Point(13, 401)
		Me.lblBar.Name = "lblBar"
		Me.lblBar.Size = New System.Drawing.Size(553, 3)
		Me.lblBar.TabIndex = 4
		Me.lblBar.Text = "lblBar"
		'
		'InitOpen_form
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(579, 453)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "InitOpen_form"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Initiate or continue an application"
		Me.grpAction.ResumeLayout(False)
		Me.pnlAction.ResumeLayout(False)
		Me.pnlAction.PerformLayout()
		CType(Me.imgNew, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgOpen, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.pnlNavigate.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Public WithEvents grpAction As System.Windows.Forms.GroupBox
    Private WithEvents optExistingApp As System.Windows.Forms.RadioButton
    Private WithEvents optStartNewApp As System.Windows.Forms.RadioButton
    Public WithEvents imgNew As System.Windows.Forms.PictureBox
    Public WithEvents imgOpen As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBar As System.Windows.Forms.Label
    Friend WithEvents pnlNavigate As System.Windows.Forms.Panel
    Public WithEvents btnHelp As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
#End Region
End Class
