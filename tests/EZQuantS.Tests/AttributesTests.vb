Imports EZQuantS
Imports Xunit

''' <summary>
''' Attribute sampling (Sampling_Attributes_form) opened as the start screen opens it: sizing and
''' evaluation against hand-worked hypergeometric figures, random numbers, and the input message.
''' </summary>
Public Class AttributesTests

    Private Shared Function OpenApp(AppId As Integer) As Sampling_Attributes_form
        StartTests.StartMain()
        Samp_Inf.AppId = AppId
        Assert.True(Initiate_App_Form())
        Return EZQforms.Sampling_Attributes
    End Function

    ''' <summary>
    ''' Discovery, N = 100, critical rate 5% (5 errors), risk 10%: P(no error) = C(95,n)/C(100,n) is
    ''' 0.1013 at n = 36 and 0.0934 at n = 37, so the sample is 37; an empty universe gets the message.
    ''' </summary>
    <Fact>
    Public Sub Sizer_Discovery_GivesHypergeometricSize_AndEmptyUniverseMessage()
        Dim frm As Sampling_Attributes_form = OpenApp(10)
        frm.rbtSizerDisc.Checked = True
        frm.txtCER.Text = "5" : frm.txtGovRisk.Text = "10"
        frm.btnNext.PerformClick()
        Assert.Equal("The number of universe items must be at least 40.", StartTests.Messages.Single)
        Assert.Equal(0, frm.TabControl.SelectedIndex)
        frm.txtSizerUnvItems.Text = "100"
        frm.btnNext.PerformClick()
        Assert.Equal("37", frm.lblSizerSamSize1.Text)
        Assert.Equal(3, frm.TabControl.SelectedIndex)
        Assert.Equal("att.sizer.output", CurrentAction_ID())
        Assert.Equal(37, SPlan.lSmpSize)
    End Sub

    ''' <summary>
    ''' A cell selected in the sizer's report: the main form's timer enables Edit > Copy, which puts
    ''' the cell's text on the clipboard, as the toolbar's Copy does; Cut in a text box takes the text.
    ''' </summary>
    <Fact>
    Public Sub SizerReport_EditCopyEnabled_CopiesSelectedCell()
        Dim frm As Sampling_Attributes_form = OpenApp(10)
        frm.rbtSizerDisc.Checked = True
        frm.txtSizerUnvItems.Text = "100" : frm.txtCER.Text = "5" : frm.txtGovRisk.Text = "10"
        frm.btnNext.PerformClick()
        frm.spdShow.Focus()
        frm.spdShow_Sheet1.SetActiveCell(4, 0)
        Dim t As Date = Date.Now.AddSeconds(1.2)
        Do While Date.Now < t
            Application.DoEvents()
        Loop
        Assert.True(EZQforms.Main.mnuEdit.Enabled And EZQforms.Main.mnuEditCopy.Enabled)
        EZQforms.Main.mnuEditCopy.PerformClick()
        Assert.Equal("37", Clipboard.GetText.Trim)
        Clipboard.Clear()
        EZQforms.Main.CopyToolStripButton.PerformClick()                ' the toolbar's Copy does the same
        Assert.Equal("37", Clipboard.GetText.Trim)
        frm.btnBack.PerformClick()                                      ' Edit > Cut in a text box moves the selection
        frm.txtCER.Focus() : frm.txtCER.SelectAll()
        EZQforms.Main.mnuEditCut_Click(Nothing, EventArgs.Empty)
        Assert.Equal("5", Clipboard.GetText.Trim)
        Assert.Equal("", frm.txtCER.Text)
    End Sub

    ''' <summary>
    ''' N = 50, n = 10, 1 error. Upper-only at 90%: P(X &lt;= 1) is 0.121 with 15 errors and 0.094 with
    ''' 16, so the limit is 16/50 = 32%. For an upper limit of 20% (10 errors) the achieved confidence is
    ''' 1 - P(X &lt;= 1 | D = 10) = 65.13%.
    ''' </summary>
    <Fact>
    Public Sub Evaluation_GivesHypergeometricLimit_AndAchievedConfidence()
        Dim frm As Sampling_Attributes_form = OpenApp(12)
        frm.rbtEvalOneStep.Checked = True
        frm.txtEvalUnvItems.Text = "50" : frm.txtEvalSamSize.Text = "10" : frm.txtEvalErrors.Text = "1"
        frm.cmbLimits.SelectedIndex = 1
        frm.txtSpecConf.Text = "90"
        frm.btnEvalGo.PerformClick()
        Assert.Equal("32.00", frm.lblUpPrecLim.Text)
        Assert.Equal("10.00", frm.lblSmpRate.Text)
        frm.rbtAchievedConf.Checked = True
        frm.txtSpecUpLim.Text = "20"
        frm.btnNext.PerformClick()
        Assert.Equal("65.13", frm.lblAchvdConf.Text)
        Assert.Equal("att.eval.output", CurrentAction_ID())
        Assert.Empty(StartTests.Messages)
    End Sub

    ''' <summary>
    ''' Two numbers per set from 1-50 and 100-120, no duplicates: a seed gives the same sets again,
    ''' every number lies in its range, no set repeats, and the seed reaches the plan.
    ''' </summary>
    <Fact>
    Public Sub RandomNumbers_SeedRepeats_AndRespectsRanges()
        Dim frm As Sampling_Attributes_form = OpenApp(11)
        frm.txtRanStart.Text = "12345" : frm.txtNumber.Text = "30"
        frm.UpDown_NumPerSet.Value = 2
        frm.txtRng_1_Lo.Text = "1" : frm.txtRng_1_Hi.Text = "50"
        frm.txtRng_2_Lo.Text = "100" : frm.txtRng_2_Hi.Text = "120"
        frm.btnGo_RanSets.PerformClick()
        Dim First As Long(,) = CType(RandomNums.Clone, Long(,))
        Assert.Equal(3, frm.TabControl.SelectedIndex)
        Assert.Equal("att.rand.output", CurrentAction_ID())
        frm.btnBack.PerformClick()
        frm.btnGo_RanSets.PerformClick()
        Assert.Equal(First, RandomNums)
        Dim Sets As New HashSet(Of String)
        For i As Integer = 0 To 29
            Assert.InRange(RandomNums(i, 0), 1, 50)
            Assert.InRange(RandomNums(i, 1), 100, 120)
            Assert.True(Sets.Add(RandomNums(i, 0) & "," & RandomNums(i, 1)))
        Next
        Assert.Equal(12345, Samp_Inf.RandomStart)
        Assert.Equal("12345", SPlan.sSeed)
        Assert.Equal(RandomNums(0, 1), CLng(frm.spdShow_Sheet1.Cells(0, 1).Value))
    End Sub

End Class
