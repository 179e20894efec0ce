Imports GalbeLix.net
Imports Xunit

Public Class FileTests

    ''' <summary>
    ''' Lot data typed in, saved, and opened again the way the start screen opens a file: the
    ''' procedure, decimal places and every lot come back the same.
    ''' </summary>
    <Fact>
    Public Sub SavedFile_ReopensWithSameData()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "GalbeLixTest.icx")
        Dim dLots(,) As Double = {{0, 10, 0, 95.5, 3}, {10, 30, 0, 80.25, 4}, {30, 60, 0, 70.125, 5}}
        StartTests.StartMain()
        ImpCrv_Inf.AppId = 7
        sEZQFile(0) = String.Empty
        Assert.True(Initiate_App_Form())
        With EZQforms.ImpCrvForm
            .spdData_Sheet1.RowCount = 3
            For r As Integer = 0 To 2
                For Each c As Integer In {0, 1, 3, 4}
                    .spdData_Sheet1.Cells(r, c).Value = dLots(r, c)
                Next
            Next
        End With
        iDpY = 3
        sEZQFile(0) = sFile
        Save_EZQ_ImprovementCurve_File(False)
        EZQforms.ImpCrvForm.Close()

        ImpCrv_Inf.AppId = 1
        iDpY = 0
        EZQforms.Main.mnuFileOpen_Click_Handler(sFile)
        Assert.True(StartTests.Messages.Count = 0, String.Join(vbLf, StartTests.Messages))
        Assert.Equal(7, ImpCrv_Inf.AppId)
        With EZQforms.ImpCrvForm
            Assert.Equal(3, iDpY)
            Assert.Equal("3", .cmbxDec_Hours.Text)
            Assert.Equal(3, .spdData_Sheet1.RowCount)
            For r As Integer = 0 To 2
                For Each c As Integer In {0, 1, 3, 4}
                    Assert.Equal(dLots(r, c), CDbl(.spdData_Sheet1.Cells(r, c).Value))
                Next
            Next
            .Close()
        End With
    End Sub

End Class
