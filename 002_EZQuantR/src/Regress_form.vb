Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.CalcEngine
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Regress_form
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's window handle and base resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched then. components stays Nothing if the designer never added a
            ' non-visual component, so both checks are needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last and must run for both values of disposing; skipping it
            ' leaves the native window alive.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip_Show As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool_Show_PrtPvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Prt As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_ToXL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Show_Close As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_Graph_ToClipboard As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblNote_OGenrl As System.Windows.Forms.Label

    ' Flag:  User clicks [X] to close the form, or reverts to [Quit] or
    '   [Cancel] button, in which case [CloseClicked] = True and [Cancel] = 1.
    ' This flag follows the VB-NET handling of "Cancel".  If Cancel = 1 code
    '   goes to Private Sub Form_Closing.

    ' Array iTabOrder stores each control's .TabIndex.
    Private iTabOrder() As Integer

#End Region

#Region "   Remove [X] to Close Button, while keeping Control menu Close option"

    ''' <summary>
    ''' Same value as the Win32 CS_NOCLOSE window class style bit. A class style is read when the
    ''' window handle is created, so it has to be ORed into CreateParams.ClassStyle; setting it
    ''' after the form is shown has no effect.
    ''' </summary>
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200

#End Region

End Class
