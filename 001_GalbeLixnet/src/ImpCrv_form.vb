' Declares the controls of a Windows Forms window built around two FarPoint Spread grids, each
' paired with a SheetView, plus tool strips, buttons, labels, radio buttons and combo boxes. Every
' control field is declared WithEvents, so methods of this class can handle that control's events
' through Handles clauses. The Imports let Spread, its cell types and its model types be used by
' short name.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ImpCrv_form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnSaveForGraph As System.Windows.Forms.Button
    Friend WithEvents btnViewSaves As System.Windows.Forms.Button
    ''' <summary>
    ''' This FpSpread control and the SheetView on the next line form a pair, and the sheet holds
    ''' the grid's rows, columns and cell data.
    ''' </summary>
    Friend WithEvents spdShow_Proj As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Proj_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lbl_spdShow_Proj As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents chkKtrProj As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip_Graph As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Graph_ToClipboard As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Graph_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Graph_Close As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblRptType As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OGenrl As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel_TabOGen As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_spdShow As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip_Show As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Show_PrtPvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Prt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Close As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Same pairing as the other grid: spdShow_Sheet1 is the sheet view shown inside spdShow.
    ''' </summary>
    Friend WithEvents spdShow As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents optCumAvgTheory As System.Windows.Forms.RadioButton
    Friend WithEvents optUnitTheory As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDecPnts As System.Windows.Forms.Panel
    Friend WithEvents lblDec_Hours As System.Windows.Forms.Label
    Friend WithEvents cmbxDec_Hours As System.Windows.Forms.ComboBox
    Friend WithEvents lblDec_Lots As System.Windows.Forms.Label
    Friend WithEvents cmbxDec_Lots As System.Windows.Forms.ComboBox
    Friend WithEvents lblDecPlaces As System.Windows.Forms.Label
    Friend WithEvents lblNote_OGenrl As System.Windows.Forms.Label

    ''' <summary>
    ''' Dynamic array with no bounds yet, so it stays Nothing until ReDim sizes it and indexing it
    ''' before then throws; Dim at class level makes it Private.
    ''' </summary>
    Dim iTabOrder() As Integer

    ''' <summary>
    ''' Const, so the value is fixed at compile time and visible only inside this class.
    ''' </summary>
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200

End Class
