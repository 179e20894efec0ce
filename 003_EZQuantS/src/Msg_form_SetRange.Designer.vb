<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Msg_form_SetRange
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnSelectionCancel = New System.Windows.Forms.Button()
        Me.btnSelectionOK = New System.Windows.Forms.Button()
        Me.lblWorkBook = New System.Windows.Forms.Label()
        Me.lblWorkBook_Name = New System.Windows.Forms.Label()
        Me.lblWorkSheet = New System.Windows.Forms.Label()
        Me.lblWorkSheet_Name = New System.Windows.Forms.Label()
        Me.lblSelection = New System.Windows.Forms.Label()
        Me.lblSelection_Range = New System.Windows.Forms.Label()
        Me.lblNumRows = New System.Windows.Forms.Label()
        Me.lblNumRows_Rows = New System.Windows.Forms.Label()
        Me.lblhidden_SpdRow = New System.Windows.Forms.Label()
        Me.lblhidden_Col = New System.Windows.Forms.Label()
        Me.lblhidden_Row1 = New System.Windows.Forms.Label()
        Me.lblhidden_Row2 = New System.Windows.Forms.Label()
        Me.lblhidden_ColTitle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSelectionCancel
        '
        Me.btnSelectionCancel.Location = New System.Drawing.Point(8, 111)
        Me.btnSelectionCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSelectionCancel.Name = "btnSelectionCancel"
        Me.btnSelectionCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnSelectionCancel.TabIndex = 0
        Me.btnSelectionCancel.Text = "Cancel"
        Me.btnSelectionCancel.UseVisualStyleBackColor = True
        '
        'btnSelectionOK
        '
        Me.btnSelectionOK.Location = New System.Drawing.Point(180, 111)
        Me.btnSelectionOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSelectionOK.Name = "btnSelectionOK"
        Me.btnSelectionOK.Size = New System.Drawing.Size(80, 30)
        Me.btnSelectionOK.TabIndex = 1
        Me.btnSelectionOK.Text = "OK"
        Me.btnSelectionOK.UseVisualStyleBackColor = True
        '
        'lblWorkBook
        '
        Me.lblWorkBook.AutoSize = True
        Me.lblWorkBook.Location = New System.Drawing.Point(9, 5)
        Me.lblWorkBook.Name = "lblWorkBook"
        Me.lblWorkBook.Size = New System.Drawing.Size(85, 18)
        Me.lblWorkBook.TabIndex = 2
        Me.lblWorkBook.Text = "WorkBook:"
        '
        'lblWorkBook_Name
        '
        Me.lblWorkBook_Name.AutoSize = True
        Me.lblWorkBook_Name.Location = New System.Drawing.Point(107, 5)
        Me.lblWorkBook_Name.Name = "lblWorkBook_Name"
        Me.lblWorkBook_Name.Size = New System.Drawing.Size(129, 18)
        Me.lblWorkBook_Name.TabIndex = 3
        Me.lblWorkBook_Name.Text = "WorkBook_Name"
        '
        'lblWorkSheet
        '
        Me.lblWorkSheet.AutoSize = True
        Me.lblWorkSheet.Location = New System.Drawing.Point(9, 30)
        Me.lblWorkSheet.Name = "lblWorkSheet"
        Me.lblWorkSheet.Size = New System.Drawing.Size(87, 18)
        Me.lblWorkSheet.TabIndex = 4
        Me.lblWorkSheet.Text = "WorkSheet:"
        '
        'lblWorkSheet_Name
        '
        Me.lblWorkSheet_Name.AutoSize = True
        Me.lblWorkSheet_Name.Location = New System.Drawing.Point(107, 30)
        Me.lblWorkSheet_Name.Name = "lblWorkSheet_Name"
        Me.lblWorkSheet_Name.Size = New System.Drawing.Size(131, 18)
        Me.lblWorkSheet_Name.TabIndex = 5
        Me.lblWorkSheet_Name.Text = "WorkSheet_Name"
        '
        'lblSelection
        '
        Me.lblSelection.AutoSize = True
        Me.lblSelection.Location = New System.Drawing.Point(9, 55)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(73, 18)
        Me.lblSelection.TabIndex = 6
        Me.lblSelection.Text = "Selection:"
        '
        'lblSelection_Range
        '
        Me.lblSelection_Range.AutoSize = True
        Me.lblSelection_Range.Location = New System.Drawing.Point(107, 55)
        Me.lblSelection_Range.Name = "lblSelection_Range"
        Me.lblSelection_Range.Size = New System.Drawing.Size(120, 18)
        Me.lblSelection_Range.TabIndex = 7
        Me.lblSelection_Range.Text = "Selection_Range"
        '
        'lblNumRows
        '
        Me.lblNumRows.AutoSize = True
        Me.lblNumRows.Location = New System.Drawing.Point(9, 80)
        Me.lblNumRows.Name = "lblNumRows"
        Me.lblNumRows.Size = New System.Drawing.Size(90, 18)
        Me.lblNumRows.TabIndex = 8
        Me.lblNumRows.Text = "No. of rows:"
        '
        'lblNumRows_Rows
        '
        Me.lblNumRows_Rows.AutoSize = True
        Me.lblNumRows_Rows.Location = New System.Drawing.Point(107, 80)
        Me.lblNumRows_Rows.Name = "lblNumRows_Rows"
        Me.lblNumRows_Rows.Size = New System.Drawing.Size(47, 18)
        Me.lblNumRows_Rows.TabIndex = 9
        Me.lblNumRows_Rows.Text = "Rows"
        '
        'lblhidden_SpdRow
        '
        Me.lblhidden_SpdRow.AutoSize = True
        Me.lblhidden_SpdRow.Location = New System.Drawing.Point(209, 99)
        Me.lblhidden_SpdRow.Name = "lblhidden_SpdRow"
        Me.lblhidden_SpdRow.Size = New System.Drawing.Size(63, 18)
        Me.lblhidden_SpdRow.TabIndex = 10
        Me.lblhidden_SpdRow.Text = "spdRow"
        Me.lblhidden_SpdRow.Visible = False
        '
        'lblhidden_Col
        '
        Me.lblhidden_Col.AutoSize = True
        Me.lblhidden_Col.Location = New System.Drawing.Point(171, 99)
        Me.lblhidden_Col.Name = "lblhidden_Col"
        Me.lblhidden_Col.Size = New System.Drawing.Size(31, 18)
        Me.lblhidden_Col.TabIndex = 11
        Me.lblhidden_Col.Text = "Col"
        Me.lblhidden_Col.Visible = False
        '
        'lblhidden_Row1
        '
        Me.lblhidden_Row1.AutoSize = True
        Me.lblhidden_Row1.Location = New System.Drawing.Point(118, 117)
        Me.lblhidden_Row1.Name = "lblhidden_Row1"
        Me.lblhidden_Row1.Size = New System.Drawing.Size(47, 18)
        Me.lblhidden_Row1.TabIndex = 12
        Me.lblhidden_Row1.Text = "Row1"
        Me.lblhidden_Row1.Visible = False
        '
        'lblhidden_Row2
        '
        Me.lblhidden_Row2.AutoSize = True
        Me.lblhidden_Row2.Location = New System.Drawing.Point(118, 99)
        Me.lblhidden_Row2.Name = "lblhidden_Row2"
        Me.lblhidden_Row2.Size = New System.Drawing.Size(47, 18)
        Me.lblhidden_Row2.TabIndex = 13
        Me.lblhidden_Row2.Text = "Row2"
        Me.lblhidden_Row2.Visible = False
        '
        'lblhidden_ColTitle
        '
        Me.lblhidden_ColTitle.AutoSize = True
        Me.lblhidden_ColTitle.Location = New System.Drawing.Point(107, 136)
        Me.lblhidden_ColTitle.Name = "lblhidden_ColTitle"
        Me.lblhidden_ColTitle.Size = New System.Drawing.Size(58, 18)
        Me.lblhidden_ColTitle.TabIndex = 14
        Me.lblhidden_ColTitle.Text = "ColTitle"
        Me.lblhidden_ColTitle.Visible = False
        '
        'Msg_form_SetRange
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(264, 153)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblhidden_ColTitle)
        Me.Controls.Add(Me.lblhidden_Row2)
        Me.Controls.Add(Me.lblhidden_Row1)
        Me.Controls.Add(Me.lblhidden_Col)
        Me.Controls.Add(Me.lblhidden_SpdRow)
        Me.Controls.Add(Me.lblNumRows_Rows)
        Me.Controls.Add(Me.lblNumRows)
        Me.Controls.Add(Me.lblSelection_Range)
        Me.Controls.Add(Me.lblSelection)
        Me.Controls.Add(Me.lblWorkSheet_Name)
        Me.Controls.Add(Me.lblWorkSheet)
        Me.Controls.Add(Me.lblWorkBook_Name)
        Me.Controls.Add(Me.lblWorkBook)
        Me.Controls.Add(Me.btnSelectionOK)
        Me.Controls.Add(Me.btnSelectionCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Msg_form_SetRange"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "  Marking Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSelectionCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelectionOK As System.Windows.Forms.Button
    Friend WithEvents lblWorkBook As System.Windows.Forms.Label
    Friend WithEvents lblWorkBook_Name As System.Windows.Forms.Label
    Friend WithEvents lblWorkSheet As System.Windows.Forms.Label
    Friend WithEvents lblWorkSheet_Name As System.Windows.Forms.Label
    Friend WithEvents lblSelection As System.Windows.Forms.Label
    Friend WithEvents lblSelection_Range As System.Windows.Forms.Label
    Friend WithEvents lblNumRows As System.Windows.Forms.Label
    Friend WithEvents lblNumRows_Rows As System.Windows.Forms.Label
    Friend WithEvents lblhidden_SpdRow As System.Windows.Forms.Label
    Friend WithEvents lblhidden_Col As System.Windows.Forms.Label
    Friend WithEvents lblhidden_Row1 As System.Windows.Forms.Label
    Friend WithEvents lblhidden_Row2 As System.Windows.Forms.Label
    Friend WithEvents lblhidden_ColTitle As Label
End Class
