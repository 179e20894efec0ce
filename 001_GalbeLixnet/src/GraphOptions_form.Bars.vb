''' <summary>
''' The improvement-curve graph's lot bars: history bars (BarHst) and projection bars (BarPrj), each
''' shown and named on the Series page like the other series. BarHst(0) and BarPrj(0) stand for all
''' bars of their kind.
''' </summary>
Partial Public Class GraphOptions_form

    Friend WithEvents chkSeries_BarHst As New CheckBox With {.AutoSize = True, .Location = New Point(432, 22), .Name = "chkSeries_BarHst"}
    Friend WithEvents txtSeries_BarHst As New TextBox With {.Location = New Point(450, 18), .Size = New Size(58, 24), .Name = "txtSeries_BarHst"}
    Friend WithEvents chkSeries_BarPrj As New CheckBox With {.AutoSize = True, .Location = New Point(432, 63), .Name = "chkSeries_BarPrj"}
    Friend WithEvents txtSeries_BarPrj As New TextBox With {.Location = New Point(450, 59), .Size = New Size(58, 24), .Name = "txtSeries_BarPrj"}

    Private Sub GraphOptions_form_Load_Bars(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabPage5.Controls.AddRange(New Control() {chkSeries_BarHst, txtSeries_BarHst, chkSeries_BarPrj, txtSeries_BarPrj})
    End Sub

    ''' <summary>
    ''' The improvement-curve equation box takes only the part to update (1 equation, 2 R-squared).
    ''' </summary>
    Private Sub ShowEqnRsq(ByVal iType As Integer, ByVal iD As Integer)
        Graphing.ShowEqnRsq(iD)
    End Sub

    Private Sub chkSeries_BarHst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_BarHst.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_BarHst, BarHst(0))
    End Sub
    Private Sub chkSeries_BarPrj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_BarPrj.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_BarPrj, BarPrj(0))
    End Sub
    Private Sub txtSeries_Bar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_BarHst.GotFocus, txtSeries_BarPrj.GotFocus
        txtSeries_GotFocus(CType(sender, TextBox))
    End Sub
    Private Sub txtSeries_BarHst_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_BarHst.LostFocus
        Try
            If sOldVal <> txtSeries_BarHst.Text Then txtSeries_LostFocus_Handler(BarHst(0))
        Catch
        End Try
    End Sub
    Private Sub txtSeries_BarPrj_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_BarPrj.LostFocus
        Try
            If sOldVal <> txtSeries_BarPrj.Text Then txtSeries_LostFocus_Handler(BarPrj(0))
        Catch
        End Try
    End Sub
End Class
