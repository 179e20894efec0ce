Partial Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSmpParms_SampStrata As System.Windows.Forms.TextBox
    Friend WithEvents pnl_SampleSize As System.Windows.Forms.Panel
    Friend WithEvents lblSampleSize As System.Windows.Forms.Label
    Friend WithEvents txtSmpParms_SampSize As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel_Tab6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnReviewItems As System.Windows.Forms.Button
    Friend WithEvents btnStrataProfile As System.Windows.Forms.Button
    Friend WithEvents btnListUniv_2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents VScrollBar_Access As System.Windows.Forms.VScrollBar
    Friend WithEvents DataGridView_Access As System.Windows.Forms.DataGridView
    Friend WithEvents btnBrowse_Access As System.Windows.Forms.Button
    Friend WithEvents lblNumericFields As System.Windows.Forms.Label
    Friend WithEvents lblTotals2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView_Univ As System.Windows.Forms.DataGridView
    Friend WithEvents VScrollBar_Univ As System.Windows.Forms.VScrollBar
    Friend WithEvents lblUniverseNote As System.Windows.Forms.Label
    Friend WithEvents pnlUnivDisplayOrder As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents rbtn_OrderAtSelection As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_OriginalOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_SortedOrder As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lblTab1_1 As System.Windows.Forms.Label
    Friend WithEvents lblTab1_2 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblBar As System.Windows.Forms.Label
    Friend WithEvents spdTextfileFields As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdTextfileFields_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnl_DataGridView_TextFile As System.Windows.Forms.Panel
    Friend WithEvents DataGridView_TextFile As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OGenrl As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_TabOGen As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_spdShow As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip_Show As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Show_PrtPvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Prt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Close As System.Windows.Forms.ToolStripButton
    Friend WithEvents spdShow As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblRptType As System.Windows.Forms.Label
    Friend WithEvents lblNote_OGenrl As System.Windows.Forms.Label
    Friend WithEvents UpDown_ExcelFields As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
