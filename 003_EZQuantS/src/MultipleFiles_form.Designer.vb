<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultipleFiles_form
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
        Me.lst_FileNames = New System.Windows.Forms.ListBox()
        Me.btn_AddFile = New System.Windows.Forms.Button()
        Me.btn_RemoveFile = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.cmbPlan = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lst_FileNames
        '
        Me.lst_FileNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lst_FileNames.FormattingEnabled = True
        Me.lst_FileNames.HorizontalScrollbar = True
        Me.lst_FileNames.ItemHeight = 17
        Me.lst_FileNames.Location = New System.Drawing.Point(23, 35)
        Me.lst_FileNames.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lst_FileNames.Name = "lst_FileNames"
        Me.lst_FileNames.Size = New System.Drawing.Size(535, 157)
        Me.lst_FileNames.TabIndex = 0
        '
        'btn_AddFile
        '
        Me.btn_AddFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btn_AddFile.Location = New System.Drawing.Point(336, 205)
        Me.btn_AddFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_AddFile.Name = "btn_AddFile"
        Me.btn_AddFile.Size = New System.Drawing.Size(222, 41)
        Me.btn_AddFile.TabIndex = 1
        Me.btn_AddFile.Text = "Add a file"
        Me.btn_AddFile.UseVisualStyleBackColor = True
        '
        'btn_RemoveFile
        '
        Me.btn_RemoveFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btn_RemoveFile.Location = New System.Drawing.Point(23, 205)
        Me.btn_RemoveFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_RemoveFile.Name = "btn_RemoveFile"
        Me.btn_RemoveFile.Size = New System.Drawing.Size(222, 41)
        Me.btn_RemoveFile.TabIndex = 2
        Me.btn_RemoveFile.Text = "Remove Selected File(s)"
        Me.btn_RemoveFile.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btn_OK.Location = New System.Drawing.Point(425, 345)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(133, 41)
        Me.btn_OK.TabIndex = 3
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btn_Cancel.Location = New System.Drawing.Point(23, 345)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(133, 41)
        Me.btn_Cancel.TabIndex = 4
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'cmbPlan
        '
        Me.cmbPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmbPlan.FormattingEnabled = True
        Me.cmbPlan.Location = New System.Drawing.Point(23, 295)
        Me.cmbPlan.Name = "cmbPlan"
        Me.cmbPlan.Size = New System.Drawing.Size(535, 25)
        Me.cmbPlan.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 270)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Sampling plan to be taken from file:"
        '
        'MultipleFiles_form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(587, 414)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbPlan)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_RemoveFile)
        Me.Controls.Add(Me.btn_AddFile)
        Me.Controls.Add(Me.lst_FileNames)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "MultipleFiles_form"
        Me.ShowInTaskbar = False
        Me.Text = "Select Sample Files for Combined Evaluation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst_FileNames As ListBox
    Friend WithEvents btn_AddFile As Button
    Friend WithEvents btn_RemoveFile As Button
    Friend WithEvents btn_OK As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents cmbPlan As ComboBox
    Friend WithEvents Label1 As Label
End Class
