' Designer-generated part of a Windows form that declares a FarPoint Spread grid, a
' confidence-limit panel with a text box, combo box and OK button, and private fields; its Dispose
' releases the designer's component container before the base form disposes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SampleEvaluator_Amounts_form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, and it may be Nothing
            ' when the form has no such components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spdShow As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spdShow_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txt_Conf As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lbl_Conf As Label
    Friend WithEvents cmb_Limits As ComboBox
    Friend WithEvents lblRptType As Label
    Friend WithEvents pnlConfLim As Panel
    Friend WithEvents btn_ConfOK As Button
    Friend WithEvents lblTab1_2 As Label
    Friend WithEvents Label2 As Label

#Region "Declarations"
    ''' <summary>
    ''' Fifteen nines exceed the Integer range, so the constant must be a Long.
    ''' </summary>
    Private Const NUM_AMT_MAXIMUM_VALUE As Long = 999999999999999
    Private iTabOrder() As Integer
    Friend FieldName() As String
    Private SampType As String
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200

#End Region

    Private FileStrat() As Strata_Profile_per_File_

End Class
