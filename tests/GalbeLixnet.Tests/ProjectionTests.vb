Imports Xunit
Imports GalbeLix.net

''' <summary>
''' Projection-page tests for AppId 2, which opens straight on the projection tab.
''' </summary>
Public Class ProjectionTests

    ''' <summary>
    ''' Reference lot: unit 1 at 100 hours on a 90% unit curve, so a = 100. By hand, units 3 and 4
    ''' take 100 (3^b + 4^b) = 100 (0.846206 + 0.81) = 165.6206 hours, 82.8103 per unit.
    ''' </summary>
    Private Shared Function RefLotProjection() As ImpCrv_form
        ' Rows are found through PrjScrn(n).Row rather than fixed indexes. The values set are a
        ' 90% slope, 0, reference unit 1 at 100 hours, and a lot from 2 to 4, which covers units 3
        ' and 4.
        Dim frm As ImpCrv_form = StartAnalysis(2)
        With frm.spdShow_Proj_Sheet1
            .Cells(PrjScrn(6).Row, 1).Value = 90
            .Cells(PrjScrn(7).Row, 1).Value = 0
            .Cells(PrjScrn(8).Row, 1).Value = 1
            .Cells(PrjScrn(9).Row, 1).Value = 100
            .Cells(PrjScrn(0).Row, 1).Value = 2
            .Cells(PrjScrn(1).Row, 1).Value = 4
        End With
        Return frm
    End Function

    <Fact>
    Public Sub ReferenceLotProjection_GivesHandWorkedLotTotalAndAverage()
        Dim frm As ImpCrv_form = RefLotProjection()
        With frm.spdShow_Proj_Sheet1
            Assert.Equal(4, frm.TabControl.SelectedIndex)
            Assert.Equal(100.0, CDbl(.Cells(7, 1).Value), 6)
            Dim iRow As Integer = PrjScrn(1).Row
            ' The result rows sit below the lot-end row: the total two rows down and the per-unit
            ' value three down (165.6206 / 2 = 82.8103).
            Assert.Equal("Lot total hours", .Cells(iRow + 2, 0).Text)
            Assert.Equal(165.6206, CDbl(.Cells(iRow + 2, 1).Value), 3)
            Assert.Equal(82.8103, CDbl(.Cells(iRow + 3, 1).Value), 3)
        End With
        ' A filled reference-lot sheet must be accepted for saving.
        Assert.True(bAllowSaveProj_Ref(frm.spdShow_Proj_Sheet1))
        Assert.StartsWith("Unit Theory ", frm.lbl_spdShow_Proj.Text)

        ' Switching theory names the shown theory in the heading.
        frm.optCumAvgTheory.Checked = True
        ' The heading must follow the theory option as soon as it changes.
        Assert.StartsWith("Cumulative Average ", frm.lbl_spdShow_Proj.Text)
    End Sub

    <Fact>
    Public Sub ReferenceLot_TypedHoursKeptWhenProposalRowAdded()
        Dim frm As ImpCrv_form = RefLotProjection()
        frm.spdShow_Proj_Sheet1.Cells(PrjScrn(8).Row, 1).Value = 10
        frm.spdShow_Proj_Sheet1.Cells(PrjScrn(9).Row, 1).Value = 79.9448
        frm.chkKtrProj.Checked = True
        ' Ticking the proposal box must not overwrite the reference hours typed before it.
        Assert.Equal(79.9448, CDbl(frm.spdShow_Proj_Sheet1.Cells(PrjScrn(9).Row, 1).Value), 6)
    End Sub

    <Fact>
    Public Sub SavedProjection_DeletedInProjSavesForm()
        Dim frm As ImpCrv_form = RefLotProjection()
        ' Each call adds one column to dGrafProjSav; the second save has lot end 10.
        SaveProjForGraph(frm.spdShow_Proj_Sheet1)
        frm.spdShow_Proj_Sheet1.Cells(PrjScrn(1).Row, 1).Value = 10
        SaveProjForGraph(frm.spdShow_Proj_Sheet1)
        Assert.Equal(2, dGrafProjSav.GetLength(1))

        ' Mark the first saved lot, delete it and keep the rest.
        WhenShown(Function()
                      If EZQforms.ProjSaves Is Nothing OrElse Not EZQforms.ProjSaves.Visible Then Return False
                      With EZQforms.ProjSaves
                          ' Row 1 is taken as the first saved lot.
                          .spdProjSaves.ActiveSheet.SetActiveCell(1, 0)
                          .btnSel.PerformClick()
                          .btnDel.PerformClick()
                          .btnOk.PerformClick()
                      End With
                      ' Returning True stops the timer, so the form is answered only once.
                      Return True
                  End Function)
        ViewClearSavedPoints(frm)
        Assert.Equal(1, dGrafProjSav.GetLength(1))
        ' The projection that remains is the second one, the one with 10 as its lot end.
        Assert.Equal(10.0, dGrafProjSav(3, 0))
    End Sub

    ''' <summary>
    ''' Two analyses in one session, the first left from its projection graph: the second walks its
    ''' pages with Back/Next and its projection page starts empty and unticked.
    ''' </summary>
    <Fact>
    Public Sub SecondAnalysis_WalksPages_AndProjectionStartsEmpty()
        Dim frm As ImpCrv_form = StartAnalysis(4)
        ' The second run uses the form that the end of the first run opens.
        For iRun As Integer = 1 To 2
            EnterLots(frm, False, 0, 5, 5, 15, 15, 30, 30, 50)
            frm.btnNext.PerformClick()
            Assert.Equal(1, frm.TabControl.SelectedIndex)
            Assert.True(frm.btnBack.Enabled And Not frm.btnNext.Enabled, "run " & iRun)
            frm.btnProj.PerformClick()
            Assert.Equal(4, frm.TabControl.SelectedIndex)
            ' Empty lot cells and an unticked box on the second run show that nothing carried over
            ' from the first.
            Assert.Equal("", frm.spdShow_Proj_Sheet1.Cells(PrjScrn(0).Row, 1).Text)
            Assert.Equal("", frm.spdShow_Proj_Sheet1.Cells(PrjScrn(1).Row, 1).Text)
            Assert.False(frm.chkKtrProj.Checked, "run " & iRun)
            frm.chkKtrProj.Checked = True                          ' a proposal value, kept to this analysis
            frm.spdShow_Proj_Sheet1.Cells(PrjScrn(3).Row, 1).Value = 120
            frm.spdShow_Proj_Sheet1.Cells(PrjScrn(0).Row, 1).Value = 100
            frm.spdShow_Proj_Sheet1.Cells(PrjScrn(1).Row, 1).Value = 160
            ' Goes Back and to Proj again so the saved graph comes from values entered on an
            ' earlier visit to the page.
            frm.btnBack.PerformClick()
            frm.btnProj.PerformClick()
            frm.btnSaveForGraph.PerformClick()
            frm.btnGraph_Proj.PerformClick()
            Assert.Equal(5, frm.TabControl.SelectedIndex)
            frm.Close()
            ' Closing after the projection graph must raise no message.
            Assert.True(StartTests.Messages.Count = 0, String.Join(vbLf, StartTests.Messages))
            sEZQFile(0) = String.Empty
            Assert.True(Initiate_App_Form())
            frm = EZQforms.ImpCrvForm
        Next
    End Sub

End Class
