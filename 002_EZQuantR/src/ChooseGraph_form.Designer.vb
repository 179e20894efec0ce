<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChooseGraph_form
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
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.optGraph_0 = New System.Windows.Forms.RadioButton()
        Me.optGraph_1 = New System.Windows.Forms.RadioButton()
        Me.optGraph_2 = New System.Windows.Forms.RadioButton()
        Me.optGraph_3 = New System.Windows.Forms.RadioButton()
        Me.optGraph_4 = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(12, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(250, 13)
        Me.lblPrompt.TabIndex = 0
        Me.lblPrompt.Text = "Choose the independent variable to graph:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.optGraph_0, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.optGraph_1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.optGraph_2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.optGraph_3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.optGraph_4, 0, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 34)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(380, 130)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'optGraph_0
        '
        Me.optGraph_0.AutoSize = True
        Me.optGraph_0.Checked = True
        Me.optGraph_0.Name = "optGraph_0"
        Me.optGraph_0.Size = New System.Drawing.Size(370, 20)
        Me.optGraph_0.TabIndex = 0
        Me.optGraph_0.UseVisualStyleBackColor = True
        '
        'optGraph_1
        '
        Me.optGraph_1.AutoSize = True
        Me.optGraph_1.Checked = False
        Me.optGraph_1.Name = "optGraph_1"
        Me.optGraph_1.Size = New System.Drawing.Size(370, 20)
        Me.optGraph_1.TabIndex = 1
        Me.optGraph_1.UseVisualStyleBackColor = True
        '
        'optGraph_2
        '
        Me.optGraph_2.AutoSize = True
        Me.optGraph_2.Checked = False
        Me.optGraph_2.Name = "optGraph_2"
        Me.optGraph_2.Size = New System.Drawing.Size(370, 20)
        Me.optGraph_2.TabIndex = 2
        Me.optGraph_2.UseVisualStyleBackColor = True
        '
        'optGraph_3
        '
        Me.optGraph_3.AutoSize = True
        Me.optGraph_3.Checked = False
        Me.optGraph_3.Name = "optGraph_3"
        Me.optGraph_3.Size = New System.Drawing.Size(370, 20)
        Me.optGraph_3.TabIndex = 3
        Me.optGraph_3.UseVisualStyleBackColor = True
        '
        'optGraph_4
        '
        Me.optGraph_4.AutoSize = True
        Me.optGraph_4.Checked = False
        Me.optGraph_4.Name = "optGraph_4"
        Me.optGraph_4.Size = New System.Drawing.Size(370, 20)
        Me.optGraph_4.TabIndex = 4
        Me.optGraph_4.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(437, 34)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(437, 65)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ChooseGraph_form
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(524, 180)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblPrompt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChooseGraph_form"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Graph"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optGraph_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optGraph_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optGraph_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optGraph_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optGraph_4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
