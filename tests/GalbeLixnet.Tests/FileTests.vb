Imports GalbeLix.net
Imports Xunit

Public Class FileTests

    Private Shared ReadOnly dLots(,) As Double = {{0, 10, 0, 95.5, 3}, {10, 30, 0, 80.25, 4}, {30, 60, 0, 70.125, 5}}

    ''' <summary>
    ''' Starts a new analysis for the procedure, types the lots, saves them under sFile, closes the
    ''' form and opens the file again the way the start screen does.
    ''' </summary>
    Private Shared Sub SaveAndReopen(iAppId As Integer, sFile As String, Optional SetSpecs As Action(Of ImpCrv_form) = Nothing)
        StartTests.StartMain()
        ImpCrv_Inf.AppId = iAppId
        sEZQFile(0) = String.Empty
        Assert.True(Initiate_App_Form())
        With EZQforms.ImpCrvForm
            .spdData_Sheet1.RowCount = 3
            For r As Integer = 0 To 2
                For Each c As Integer In {0, 1, 3, 4}
                    .spdData_Sheet1.Cells(r, c).Value = dLots(r, c)
                Next
            Next
            If SetSpecs IsNot Nothing Then SetSpecs(EZQforms.ImpCrvForm)
        End With
        iDpY = 3
        sEZQFile(0) = sFile
        Save_EZQ_ImprovementCurve_File(False)
        EZQforms.ImpCrvForm.Close()

        ImpCrv_Inf.AppId = 1
        iDpY = 0
        EZQforms.Main.mnuFileOpen_Click_Handler(sFile)
        Assert.True(StartTests.Messages.Count = 0, String.Join(vbLf, StartTests.Messages))
        Assert.Equal(iAppId, ImpCrv_Inf.AppId)
        Assert.Equal(3, iDpY)
        Assert.Equal("3", EZQforms.ImpCrvForm.cmbxDec_Hours.Text)
    End Sub

    ''' <summary>
    ''' Fixed level of effort (.icx): every lot, periods included, comes back the same.
    ''' </summary>
    <Fact>
    Public Sub SavedFile_ReopensWithSameLots()
        SaveAndReopen(7, IO.Path.Combine(IO.Path.GetTempPath(), "GalbeLixTest.icx"))
        With EZQforms.ImpCrvForm
            Assert.Equal(3, .spdData_Sheet1.RowCount)
            For r As Integer = 0 To 2
                For Each c As Integer In {0, 1, 3, 4}
                    Assert.Equal(dLots(r, c), CDbl(.spdData_Sheet1.Cells(r, c).Value))
                Next
            Next
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Design change: the break point and the work options come back on the specs page.
    ''' </summary>
    <Fact>
    Public Sub SavedFile_KeepsDesignChangeSpecs()
        SaveAndReopen(8, IO.Path.Combine(IO.Path.GetTempPath(), "GalbeLixTest.icv"),
            Sub(frm)
                frm.txtBrkPnt.Text = "30"
                frm.chkAddedWork.Checked = True
                frm.btnSpecifyAddedWork.Checked = True
                frm.txtWork_orig.Text = "200"
                frm.txtWork_added.Text = "50"
            End Sub)
        With EZQforms.ImpCrvForm
            Assert.Equal("30", .txtBrkPnt.Text)
            Assert.True(.chkAddedWork.Checked)
            Assert.False(.chkDeletedWork.Checked)
            Assert.True(.btnSpecifyAddedWork.Checked)
            Assert.Equal("200", .txtWork_orig.Text)
            Assert.Equal("50", .txtWork_added.Text)
            .Close()
        End With
    End Sub

End Class
