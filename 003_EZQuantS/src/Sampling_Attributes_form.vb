' Declares the fields of one part of a Windows Forms class: group boxes, panels, labels, text
' boxes, radio buttons, a combo box, two buttons, a progress bar and a numeric up-down. It also
' declares working state: two integer arrays, a Long, and one field each of types AttSz and AttEv.
' The Imports line lets the class use FarPoint.Win.Spread types without qualifying them.
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so methods of this class can bind to its events with
    ''' Handles clauses; Friend also makes the fields reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents grpEvalUnv As System.Windows.Forms.GroupBox
    Friend WithEvents txtEvalUnvItems As System.Windows.Forms.TextBox
    Friend WithEvents label_EvalUnvItems As System.Windows.Forms.Label
    Friend WithEvents label_EvalErrors2 As System.Windows.Forms.Label
    Friend WithEvents txtEvalErrors2 As System.Windows.Forms.TextBox
    Friend WithEvents grpLimitOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAchievedConf As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAchievedLimits As System.Windows.Forms.RadioButton
    Friend WithEvents label_Limits As System.Windows.Forms.Label
    Friend WithEvents pnlLoPrecLim As System.Windows.Forms.Panel
    Friend WithEvents lblLoPrecLim As System.Windows.Forms.Label
    Friend WithEvents label_LoPrecLim As System.Windows.Forms.Label
    Friend WithEvents pnlSmpRate As System.Windows.Forms.Panel
    Friend WithEvents label_SmpRate As System.Windows.Forms.Label
    Friend WithEvents pnlSpecLoLim As System.Windows.Forms.Panel
    Friend WithEvents txtSpecLoLim As System.Windows.Forms.TextBox
    Friend WithEvents lblSpecLoLim As System.Windows.Forms.Label
    Friend WithEvents pnlSpecUpLim As System.Windows.Forms.Panel
    Friend WithEvents txtSpecUpLim As System.Windows.Forms.TextBox
    Friend WithEvents lblSpecUpLim As System.Windows.Forms.Label
    Friend WithEvents pnlSpeConf As System.Windows.Forms.Panel
    Friend WithEvents txtSpecConf As System.Windows.Forms.TextBox
    Friend WithEvents lblSpecConf As System.Windows.Forms.Label
    Friend WithEvents lblSmpRate As System.Windows.Forms.Label
    Friend WithEvents pnlUpPrecLim As System.Windows.Forms.Panel
    Friend WithEvents lblUpPrecLim As System.Windows.Forms.Label
    Friend WithEvents label_UpPrecLim As System.Windows.Forms.Label
    Friend WithEvents pnlAchvdConf As System.Windows.Forms.Panel
    Friend WithEvents lblAchvdConf As System.Windows.Forms.Label
    Friend WithEvents label_AchvdConf As System.Windows.Forms.Label
    Friend WithEvents cmbLimits As System.Windows.Forms.ComboBox
    Friend WithEvents btnSizerGo As System.Windows.Forms.Button
    Friend WithEvents btnEvalGo As System.Windows.Forms.Button
    Friend WithEvents pnlProgressbar As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its value as a Decimal, so integer use needs a conversion.
    ''' </summary>
    Friend WithEvents UpDown_NumPerSet As System.Windows.Forms.NumericUpDown

#Region " Support variables "
    ''' <summary>
    ''' Both arrays are declared without bounds, so each stays Nothing until it is assigned or
    ''' ReDim'd.
    ''' </summary>
    Dim iTabOrder() As Integer          'tab index incrementor
    Dim RowHeight() As Integer          'height of table layout rows
    ''' <summary>
    ''' Long is 64-bit, so it holds ranges beyond the Integer limit.
    ''' </summary>
    Dim FullRange As Long               'the range of the validated R-Set values
#End Region

#Region " Instantiate variables "
    ''' <summary>
    ''' Declared without New, so each field holds Nothing until an instance is assigned.
    ''' </summary>
    Private AttSSz As AttSz
    Private SEv As AttEv
#End Region

End Class
