<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UniverseListing_form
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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim PercentCellType1 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType()
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.spdUnivListing = New FarPoint.Win.Spread.FpSpread()
        Me.spdUnivListing_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtn_RandomOrder = New System.Windows.Forms.RadioButton()
        Me.rbtn_SortedOrder = New System.Windows.Forms.RadioButton()
        Me.rbtn_OriginalOrder = New System.Windows.Forms.RadioButton()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblUniverseNote = New System.Windows.Forms.Label()
        CType(Me.spdUnivListing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spdUnivListing_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spdUnivListing
        '
        Me.spdUnivListing.AccessibleDescription = "spdUnivListing, Sheet1, Row 0, Column 0, "
        Me.spdUnivListing.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdUnivListing.Location = New System.Drawing.Point(3, 97)
        Me.spdUnivListing.Name = "spdUnivListing"
        Me.spdUnivListing.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spdUnivListing_Sheet1})
        Me.spdUnivListing.Size = New System.Drawing.Size(311, 247)
        Me.spdUnivListing.TabIndex = 0
        Me.spdUnivListing.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spdUnivListing_Sheet1
        '
        Me.spdUnivListing_Sheet1.Reset()
        Me.spdUnivListing_Sheet1.SheetName = "Sheet1"
        Me.spdUnivListing_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.spdUnivListing_Sheet1.ColumnCount = 4
        Me.spdUnivListing_Sheet1.RowCount = 5
        Me.spdUnivListing_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.spdUnivListing_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Record"
        Me.spdUnivListing_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Stratum"
        Me.spdUnivListing_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Amount"
        Me.spdUnivListing_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Cum % of Total"
        Me.spdUnivListing_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.NavajoWhite
        TextCellType1.Multiline = True
        TextCellType1.WordWrap = True
        Me.spdUnivListing_Sheet1.ColumnHeader.DefaultStyle.CellType = TextCellType1
        Me.spdUnivListing_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdUnivListing_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.spdUnivListing_Sheet1.ColumnHeader.DefaultStyle.Renderer = TextCellType1
        Me.spdUnivListing_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.EnableSubEditor = False
        NumberCellType1.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        NumberCellType1.MaximumValue = 9999999999.0R
        NumberCellType1.MinimumValue = 1.0R
        NumberCellType1.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.NegativeSign
        NumberCellType1.ReadOnly = True
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        NumberCellType1.Static = True
        Me.spdUnivListing_Sheet1.Columns.Get(0).CellType = NumberCellType1
        Me.spdUnivListing_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spdUnivListing_Sheet1.Columns.Get(0).Label = "Record"
        Me.spdUnivListing_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdUnivListing_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.spdUnivListing_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spdUnivListing_Sheet1.Columns.Get(1).Label = "Stratum"
        Me.spdUnivListing_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType2.DecimalPlaces = 2
        NumberCellType2.DecimalSeparator = "."
        NumberCellType2.EnableSubEditor = False
        NumberCellType2.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        NumberCellType2.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.NegativeSign
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        NumberCellType2.Static = True
        Me.spdUnivListing_Sheet1.Columns.Get(2).CellType = NumberCellType2
        Me.spdUnivListing_Sheet1.Columns.Get(2).Label = "Amount"
        Me.spdUnivListing_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        PercentCellType1.DecimalPlaces = 2
        PercentCellType1.DecimalSeparator = "."
        PercentCellType1.EnableSubEditor = False
        PercentCellType1.FixedPoint = True
        PercentCellType1.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
        PercentCellType1.MaximumValue = 100.0R
        PercentCellType1.MinimumValue = 0.0R
        PercentCellType1.NegativeFormat = FarPoint.Win.Spread.CellType.PercentNegativeFormat.NegativeSign
        PercentCellType1.ReadOnly = True
        PercentCellType1.Static = True
        Me.spdUnivListing_Sheet1.Columns.Get(3).CellType = PercentCellType1
        Me.spdUnivListing_Sheet1.Columns.Get(3).Label = "Cum % of Total"
        Me.spdUnivListing_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spdUnivListing_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spdUnivListing_Sheet1.RowHeader.Columns.Get(0).Width = 42.0!
        Me.spdUnivListing_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.NavajoWhite
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.EnableSubEditor = False
        NumberCellType3.MaximumValue = 9999999999.0R
        NumberCellType3.MinimumValue = 1.0R
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spdUnivListing_Sheet1.RowHeader.DefaultStyle.CellType = NumberCellType3
        Me.spdUnivListing_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdUnivListing_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.spdUnivListing_Sheet1.RowHeader.DefaultStyle.Renderer = NumberCellType3
        Me.spdUnivListing_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.NavajoWhite
        Me.spdUnivListing_Sheet1.SheetCornerStyle.CanFocus = False
        Me.spdUnivListing_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.spdUnivListing_Sheet1.SheetCornerStyle.Parent = "CornerEnhanced"
        TextCellType3.EnableSubEditor = False
        TextCellType3.NullDisplay = "Record"
        Me.spdUnivListing_Sheet1.SheetCornerStyle.Renderer = TextCellType3
        Me.spdUnivListing_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.spdUnivListing, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(317, 347)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.rbtn_RandomOrder)
        Me.GroupBox1.Controls.Add(Me.rbtn_SortedOrder)
        Me.GroupBox1.Controls.Add(Me.rbtn_OriginalOrder)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 88)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display universe amounts in:"
        '
        'rbtn_RandomOrder
        '
        Me.rbtn_RandomOrder.AutoSize = True
        Me.rbtn_RandomOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtn_RandomOrder.Location = New System.Drawing.Point(10, 60)
        Me.rbtn_RandomOrder.Name = "rbtn_RandomOrder"
        Me.rbtn_RandomOrder.Size = New System.Drawing.Size(121, 19)
        Me.rbtn_RandomOrder.TabIndex = 2
        Me.rbtn_RandomOrder.Text = "Order at selection"
        Me.rbtn_RandomOrder.UseVisualStyleBackColor = True
        Me.rbtn_RandomOrder.Visible = False
        '
        'rbtn_SortedOrder
        '
        Me.rbtn_SortedOrder.AutoSize = True
        Me.rbtn_SortedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtn_SortedOrder.Location = New System.Drawing.Point(10, 40)
        Me.rbtn_SortedOrder.Name = "rbtn_SortedOrder"
        Me.rbtn_SortedOrder.Size = New System.Drawing.Size(168, 19)
        Me.rbtn_SortedOrder.TabIndex = 1
        Me.rbtn_SortedOrder.Text = "Sorted (descending) order"
        Me.rbtn_SortedOrder.UseVisualStyleBackColor = True
        '
        'rbtn_OriginalOrder
        '
        Me.rbtn_OriginalOrder.AutoSize = True
        Me.rbtn_OriginalOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtn_OriginalOrder.Location = New System.Drawing.Point(10, 20)
        Me.rbtn_OriginalOrder.Name = "rbtn_OriginalOrder"
        Me.rbtn_OriginalOrder.Size = New System.Drawing.Size(100, 19)
        Me.rbtn_OriginalOrder.TabIndex = 0
        Me.rbtn_OriginalOrder.Text = "Original order"
        Me.rbtn_OriginalOrder.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(256, 369)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 30)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblUniverseNote
        '
        Me.lblUniverseNote.AutoSize = True
        Me.lblUniverseNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUniverseNote.Location = New System.Drawing.Point(17, 369)
        Me.lblUniverseNote.Name = "lblUniverseNote"
        Me.lblUniverseNote.Size = New System.Drawing.Size(141, 30)
        Me.lblUniverseNote.TabIndex = 3
        Me.lblUniverseNote.Text = "Items in bold print are" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "those selected for review"
        '
        'UniverseListing_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(338, 411)
        Me.Controls.Add(Me.lblUniverseNote)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UniverseListing_form"
        CType(Me.spdUnivListing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spdUnivListing_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents spdUnivListing As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdUnivListing_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_SortedOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_OriginalOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_RandomOrder As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblUniverseNote As System.Windows.Forms.Label
End Class
