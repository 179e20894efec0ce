' Declares two private structures that group Integer sizes and counts with Single values for the
' sampling-attributes form. It also handles two events. Edits to the random-start box are checked,
' and when valid they are stored as text in SPlan.sSeed. Changing tabs turns the main form's print
' menu items on or off.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports EZQuantS.EZQ_Common
Imports EZQuantS.ValidToken
Imports EZQuantS.Module1
Imports EZQuantS.Number_Functions

Partial Public Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

#Region "Types"
    ''' <summary>
    ''' Integer fields hold sizes and counts, and Single fields hold the fractional values.
    ''' </summary>
    Private Structure AttEv
        Dim UnvSize As Integer
        Dim SmpSize As Integer
        Dim SmpSize1 As Integer
        Dim SmpSize2 As Integer
        Dim Occur As Integer
        Dim Occur1 As Integer
        Dim Occur2 As Integer
        Dim SmpRate As Single
        Dim SpecConf As Single
        Dim SpecLimLo As Single
        Dim SpecLimHi As Single
        Dim AchvdConf As Single
        Dim AchvdLimLo As Single
        Dim AchvdLimHi As Single
    End Structure

    Private Structure AttSz
        Dim UnvSize As Integer
        Dim CERate As Single
        Dim CERisk As Single
        Dim FARate As Single
        Dim FARisk As Single
        Dim UnvErrRateGuess As Single
        Dim bMatRisk As Boolean
        Dim MatThresh As Single
        Dim MatRisk As Single
        Dim PrecThresh As Single
        Dim Conf As Single
        Dim SmpSize1 As Integer
        Dim SmpSize2 As Integer
        Dim AccNum1 As Integer
        Dim AccNum2 As Integer
    End Structure
#End Region

    Private Sub txtRanStart_TextChanged(sender As Object, e As EventArgs) Handles txtRanStart.TextChanged
        Dim iRanStart As Integer
        Dim Msg As String
        Dim Title As String
        Dim DialogType As String

        ' An empty box fails TryParse, which leaves iRanStart at 0, so the seed becomes "0".
        If Integer.TryParse(Me.txtRanStart.Text, iRanStart) Or Me.txtRanStart.Text.Length = 0 Then
            'Use a positive number less than 1,000,000,000
            If iRanStart > -1 And iRanStart < 1000000000 Then
                SPlan.sSeed = CStr(iRanStart)
            Else
                Msg = "The Random Start must be no more than 9 digits"
                Title = ""
                DialogType = "/0"
                EZQ_Common.Display_Dialog(Msg, Title, DialogType)
            End If
        Else
            ' The arguments are still passed positionally as message, title and dialog type, the
            ' same order as the call above.
            DialogType = "The Random Start must be a positive integer"
            Title = ""
            Msg = "/0"
            EZQ_Common.Display_Dialog(DialogType, Title, Msg)
        End If
    End Sub

    Private Sub TabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl.SelectedIndexChanged
        With EZQforms.Main
            Select Case Me.TabControl.SelectedIndex
                ' Index 3 is the fourth tab, the only one on which the print, print preview and
                ' print-to-Excel menu items are enabled.
                Case 3
                    .mnuFilePrint.Enabled = True
                    .mnuFilePrintPreview.Enabled = True
                    .mnuFilePrintXL.Enabled = True
                Case Else
                    .mnuFilePrint.Enabled = False
                    .mnuFilePrintPreview.Enabled = False
                    .mnuFilePrintXL.Enabled = False
            End Select
        End With
    End Sub
End Class
