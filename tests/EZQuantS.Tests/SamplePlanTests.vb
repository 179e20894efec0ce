Imports System.IO
Imports System.Reflection
Imports EZQuantS
Imports Xunit

''' <summary>
''' Sample plan: answers filled in, written with SPlan_WriteSettingsToFile after a plan header,
''' cleared, opened again as a stand-alone .spl through File > Open's handler, and sent to Word.
''' </summary>
Public Class SamplePlanTests

    ''' <summary>Raises a control's Click as the user's click does.</summary>
    Private Shared Sub ClickOn(ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    Private Shared Function TextOf(ctrl As Control) As String
        Return ctrl.Text & String.Concat(ctrl.Controls.Cast(Of Control).Select(AddressOf TextOf))
    End Function

    <Fact>
    Public Sub PlanSavedClearedAndOpenedStandAlone_ShowsSameAnswers()
        StartTests.StartMain()
        EZQforms.Main.btnSamplePlan_Click(Nothing, EventArgs.Empty)
        Dim frm As SamplePlan_form = EZQforms.SamplePlan
        Dim sDesc As String = "First line" & vbLf & "second, with ""quotes"""
        frm.txtAssignNum.Text = "A-17"
        frm.txtAssignDesc.Text = sDesc
        frm.rbtnTestingVar.Checked = True
        ClickOn(frm.Tab_Label_2)
        frm.txtUniverseItems.Text = "1200"
        frm.txtUniverseAmt.Text = "345678.5"
        ClickOn(frm.Tab_Label_3)
        frm.rbtnFrameIncludes.Checked = True
        frm.txtSamplingFrame_Extraneous.Text = "closed accounts"
        ClickOn(frm.Tab_Label_4)
        frm.rbtnSampling_Var.Checked = True
        frm.rbtnStratified.Checked = True
        ClickOn(frm.Tab_Label_5)
        frm.rbtnSelection_automated.Checked = True
        frm.rbtnSamplingTool_Other.Checked = True
        frm.txtSamplingTool_other.Text = "tool X"
        frm.txtRandomStart.Text = "12345"
        ClickOn(frm.Tab_Label_7)
        frm.txtDesiredConfidence.Text = "90"
        frm.txtSampleSize.Text = "60"
        ClickOn(frm.Tab_Label_0)

        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".spl")
        Using OutFile As New StreamWriter(sFile)
            OutFile.Write("""EZ-QuantS Ver 2.0.0, Sampling Plan""" & vbCrLf)
            SPlan_WriteSettingsToFile(OutFile)
        End Using
        frm.btnClearSplan.PerformClick()
        Assert.Equal(String.Empty, frm.txtAssignNum.Text)
        Assert.False(frm.rbtnStratified.Checked)
        frm.Close()

        StartTests.Answer = DialogResult.Yes                      ' "only data for a plan: continue?"
        StartTests.OpenFile(sFile)
        frm = EZQforms.SamplePlan
        Assert.Equal(20, Samp_Inf.AppId)
        Assert.Equal({"A-17", sDesc, "1200", "345678.5", "closed accounts", "tool X", "12345", "90", "60"},
                     {frm.txtAssignNum.Text, frm.txtAssignDesc.Text, frm.txtUniverseItems.Text, frm.txtUniverseAmt.Text,
                      frm.txtSamplingFrame_Extraneous.Text, frm.txtSamplingTool_other.Text, frm.txtRandomStart.Text,
                      frm.txtDesiredConfidence.Text, frm.txtSampleSize.Text})
        Assert.True(frm.rbtnTestingVar.Checked And frm.rbtnFrameIncludes.Checked And frm.rbtnStratified.Checked And
                    frm.rbtnSelection_automated.Checked And frm.rbtnSamplingTool_Other.Checked)

        ' Send to Word: the plan's text shows in the Word stand-in's window.
        frm.Tool_Show_ToWord.PerformClick()
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text.EndsWith("Word") AndAlso TextOf(f).Contains("closed accounts"))
        ' An attribute discovery plan sends its page 7 entries too.
        frm.rbtnSampling_Att.Checked = True
        frm.rbtnAttDisc.Checked = True
        frm.txtPrecGoals_Att_CERs.Text = "CER 5%, risk 10%"
        frm.Tool_Show_ToWord.PerformClick()
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text.EndsWith("Word") AndAlso TextOf(f).Contains("CER 5%, risk 10%"))
        frm.Close()
        ' Closed, the stand-alone plan leaves no data file for the next application's Save.
        Assert.True(String.IsNullOrEmpty(sEZQFile(0)))
    End Sub

End Class
