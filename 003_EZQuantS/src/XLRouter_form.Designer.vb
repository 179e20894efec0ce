<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XLRouter_form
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
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblWrkBk_2 = New System.Windows.Forms.Label()
        Me.lblWrkBk_1 = New System.Windows.Forms.Label()
        Me.lblWrkBk_6 = New System.Windows.Forms.Label()
        Me.lstWrkBk = New System.Windows.Forms.ListBox()
        Me.lstWrkSht = New System.Windows.Forms.ListBox()
        Me.lblWrkBk_4 = New System.Windows.Forms.Label()
        Me.txtWrkSht = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblWrkBk_7 = New System.Windows.Forms.Label()
        Me.lblWrkBk_0 = New System.Windows.Forms.Label()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(16, 15)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBrowse.Size = New System.Drawing.Size(80, 31)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "&Browse "
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'lblWrkBk_2
        '
        Me.lblWrkBk_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWrkBk_2.Location = New System.Drawing.Point(98, 20)
        Me.lblWrkBk_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_2.Name = "lblWrkBk_2"
        Me.lblWrkBk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_2.Size = New System.Drawing.Size(181, 21)
        Me.lblWrkBk_2.TabIndex = 12
        Me.lblWrkBk_2.Text = "for more workbooks"
        '
        'lblWrkBk_1
        '
        Me.lblWrkBk_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWrkBk_1.Location = New System.Drawing.Point(13, 50)
        Me.lblWrkBk_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_1.Name = "lblWrkBk_1"
        Me.lblWrkBk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_1.Size = New System.Drawing.Size(179, 47)
        Me.lblWrkBk_1.TabIndex = 13
        Me.lblWrkBk_1.Text = "Available Workbooks  (Click to select)"
        Me.lblWrkBk_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblWrkBk_6
        '
        Me.lblWrkBk_6.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWrkBk_6.Location = New System.Drawing.Point(215, 50)
        Me.lblWrkBk_6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_6.Name = "lblWrkBk_6"
        Me.lblWrkBk_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_6.Size = New System.Drawing.Size(183, 47)
        Me.lblWrkBk_6.TabIndex = 14
        Me.lblWrkBk_6.Text = "Available Worksheets (Click to select)"
        Me.lblWrkBk_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lstWrkBk
        '
        Me.lstWrkBk.BackColor = System.Drawing.SystemColors.Window
        Me.lstWrkBk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWrkBk.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lstWrkBk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstWrkBk.ItemHeight = 20
        Me.lstWrkBk.Location = New System.Drawing.Point(16, 101)
        Me.lstWrkBk.Margin = New System.Windows.Forms.Padding(4)
        Me.lstWrkBk.Name = "lstWrkBk"
        Me.lstWrkBk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWrkBk.Size = New System.Drawing.Size(185, 104)
        Me.lstWrkBk.TabIndex = 15
        '
        'lstWrkSht
        '
        Me.lstWrkSht.BackColor = System.Drawing.SystemColors.Window
        Me.lstWrkSht.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWrkSht.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lstWrkSht.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstWrkSht.ItemHeight = 20
        Me.lstWrkSht.Location = New System.Drawing.Point(215, 101)
        Me.lstWrkSht.Margin = New System.Windows.Forms.Padding(4)
        Me.lstWrkSht.Name = "lstWrkSht"
        Me.lstWrkSht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWrkSht.Size = New System.Drawing.Size(185, 104)
        Me.lstWrkSht.TabIndex = 16
        '
        'lblWrkBk_4
        '
        Me.lblWrkBk_4.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWrkBk_4.Location = New System.Drawing.Point(12, 233)
        Me.lblWrkBk_4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_4.Name = "lblWrkBk_4"
        Me.lblWrkBk_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_4.Size = New System.Drawing.Size(189, 25)
        Me.lblWrkBk_4.TabIndex = 17
        Me.lblWrkBk_4.Text = "Workbook Selected"
        Me.lblWrkBk_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtWrkSht
        '
        Me.txtWrkSht.AcceptsReturn = True
        Me.txtWrkSht.BackColor = System.Drawing.SystemColors.Window
        Me.txtWrkSht.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWrkSht.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtWrkSht.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWrkSht.Location = New System.Drawing.Point(215, 265)
        Me.txtWrkSht.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWrkSht.MaxLength = 0
        Me.txtWrkSht.Name = "txtWrkSht"
        Me.txtWrkSht.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWrkSht.Size = New System.Drawing.Size(185, 26)
        Me.txtWrkSht.TabIndex = 18
        Me.txtWrkSht.Text = "txtWrkSht"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClear.Location = New System.Drawing.Point(138, 313)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClear.Size = New System.Drawing.Size(141, 30)
        Me.btnClear.TabIndex = 20
        Me.btnClear.Text = "Cl&ear selections"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(320, 313)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(17, 313)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblWrkBk_7
        '
        Me.lblWrkBk_7.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWrkBk_7.Location = New System.Drawing.Point(215, 210)
        Me.lblWrkBk_7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_7.Name = "lblWrkBk_7"
        Me.lblWrkBk_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_7.Size = New System.Drawing.Size(183, 48)
        Me.lblWrkBk_7.TabIndex = 22
        Me.lblWrkBk_7.Text = "Worksheet Selected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (edit to alter name)"
        Me.lblWrkBk_7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblWrkBk_0
        '
        Me.lblWrkBk_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblWrkBk_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWrkBk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWrkBk_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblWrkBk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWrkBk_0.Location = New System.Drawing.Point(17, 267)
        Me.lblWrkBk_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWrkBk_0.Name = "lblWrkBk_0"
        Me.lblWrkBk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWrkBk_0.Size = New System.Drawing.Size(185, 23)
        Me.lblWrkBk_0.TabIndex = 23
        Me.lblWrkBk_0.Text = "lblWkBk_0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'XLRouter_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(416, 356)
        Me.Controls.Add(Me.lblWrkBk_0)
        Me.Controls.Add(Me.lblWrkBk_7)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtWrkSht)
        Me.Controls.Add(Me.lblWrkBk_4)
        Me.Controls.Add(Me.lstWrkSht)
        Me.Controls.Add(Me.lstWrkBk)
        Me.Controls.Add(Me.lblWrkBk_6)
        Me.Controls.Add(Me.lblWrkBk_1)
        Me.Controls.Add(Me.lblWrkBk_2)
        Me.Controls.Add(Me.btnBrowse)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XLRouter_form"
        Me.ShowIcon = False
        Me.Text = "Select target for export to Excel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnBrowse As Button
    Public WithEvents lblWrkBk_2 As Label
    Public WithEvents lblWrkBk_1 As Label
    Public WithEvents lblWrkBk_6 As Label
    Public WithEvents lstWrkBk As ListBox
    Public WithEvents lstWrkSht As ListBox
    Public WithEvents lblWrkBk_4 As Label
    Public WithEvents txtWrkSht As TextBox
    Public WithEvents btnClear As Button
    Public WithEvents btnOK As Button
    Public WithEvents btnCancel As Button
    Public WithEvents lblWrkBk_7 As Label
    Public WithEvents lblWrkBk_0 As Label
    Public WithEvents CommonDialog1Open As OpenFileDialog
End Class
