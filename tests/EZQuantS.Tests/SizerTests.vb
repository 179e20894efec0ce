Imports EZQuantS
Imports Xunit

''' <summary>
''' Amounts sample sizer (SampleSizer_Amounts_form) opened from the start screen (AppId 0).
''' </summary>
Public Class SizerTests

    ''' <summary>
    ''' 1,000 items, 1,000,000, precision 50,000 (5%), 95%, no expected rate. Dollar unit with no
    ''' errors: 1 - 0.05^(1/n) &lt;= 0.05 first at n = 59 (ln 0.05 / ln 0.95 = 58.4). Physical unit with
    ''' p = 50%: n0 = (1.969 / 0.05)^2 * 0.25 = 387.7, n = 387.7 / 1.3877 = 279.4, so 280. A missing
    ''' universe amount first gives the message, and Previous shows only sizings made: none after
    ''' it, the first one after a second missing amount. A number box left with ",000" shows 0.
    ''' </summary>
    <Fact>
    Public Sub Sizer_GivesDusAndPusSizes_AndMissingAmountMessage()
        StartTests.StartMain()
        Samp_Inf.AppId = 0
        Assert.True(Initiate_App_Form())
        Dim frm As SampleSizer_Amounts_form = EZQforms.SampleSizer_Amounts
        frm.txtUnvItems.Text = ",000"                                   ' "5,000" with its 5 deleted
        FormatNumTextDuringInput(frm.txtUnvItems)                       ' as the box's KeyUp does
        Assert.Equal("0", frm.txtUnvItems.Text)
        frm.txtUnvItems.Text = "1,000" : frm.txtPrec.Text = "50000" : frm.txtConf.Text = "95"
        frm.btnNext.PerformClick()
        Assert.Equal("The universe amount must be more than zero.", StartTests.Messages.Single)
        Assert.Equal("var.sizer", CurrentAction_ID())
        frm.txtUnvAmt.Text = "1000000"
        frm.btnNext.PerformClick()
        Assert.Equal("var.sizer.output", CurrentAction_ID())
        Assert.Equal(1, frm.spdShow_Sheet1.ColumnCount)
        Dim Report As New Dictionary(Of String, String)
        For i As Integer = 0 To frm.spdShow_Sheet1.RowCount - 1
            Report(frm.spdShow_Sheet1.RowHeader.Cells(i, 0).Text) = frm.spdShow_Sheet1.Cells(i, 0).Text
        Next
        Assert.Equal("59", Report("Dollar unit sample size"))
        Assert.Equal("280", Report("Physical unit sample size"))
        Assert.Equal(280, SPlan.lSmpSize)

        frm.btnBack.PerformClick()
        frm.txtUnvAmt.Text = ""
        frm.btnNext.PerformClick()
        frm.txtUnvAmt.Text = "2000000"
        frm.btnNext.PerformClick()
        Assert.Equal(2, StartTests.Messages.Count)
        For i As Integer = 0 To frm.spdShow_Sheet1.RowCount - 1
            Report(frm.spdShow_Sheet1.RowHeader.Cells(i, 0).Text) = frm.spdShow_Sheet1.Cells(i, 1).Text
        Next
        Assert.Equal("1,000,000", Report("Universe amount"))
        Assert.Equal("280", Report("Recommended sample size"))
    End Sub

End Class
