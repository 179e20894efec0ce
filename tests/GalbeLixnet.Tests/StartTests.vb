Imports GalbeLix.net
Imports Xunit

''' <summary>
''' Runs the program's start: the main form, the start screen and ImpCrv_form through Module1.
''' Any message the program shows is closed and recorded, so a test fails instead of waiting.
''' </summary>
Public Class StartTests

    Friend Shared Messages As New List(Of String)
    Private Shared WithEvents DialogCloser As Timer

    ''' <summary>
    ''' Builds and shows the main form as Sub Main does; Shown opens the start screen.
    ''' </summary>
    Friend Shared Sub StartMain()
        If DialogCloser Is Nothing Then DialogCloser = New Timer With {.Interval = 200, .Enabled = True}
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            frm.Dispose()
        Next
        Messages.Clear()
        gsAppVer = "2.0.0"
        ' Sub Main fills the recent-file list from the registry before the main form shows.
        For i As Integer = 0 To UBound(sFileList)
            sFileList(i) = String.Empty
        Next
        EZQforms.Main = New Main_form
        EZQforms.Main.Show()
        Application.DoEvents()
    End Sub

    Private Shared Sub DialogCloser_Tick(sender As Object, e As EventArgs) Handles DialogCloser.Tick
        If EZQforms.DialogMsg IsNot Nothing AndAlso EZQforms.DialogMsg.Visible Then
            Messages.Add(EZQforms.DialogMsg.RichTextBox1.Text)
            EZQforms.DialogMsg.DialogResult = DialogResult.Cancel
        End If
    End Sub

    <Fact>
    Public Sub NewProcedures_OpenImpCrvFormOnFirstTab()
        StartMain()
        Assert.True(FormExists(EZQforms.InitOpen))

        ' Start screen, procedure list row 0: projection from a reference lot, unit theory.
        EZQforms.InitOpen.ListBox1.SelectedIndex = 0
        EZQforms.Main.mnuFileNew_Click(Nothing, EventArgs.Empty)
        Assert.True(Messages.Count = 0, String.Join(vbLf, Messages))
        Assert.False(FormExists(EZQforms.InitOpen))
        Assert.Same(EZQforms.Main, EZQforms.ImpCrvForm.MdiParent)
        Assert.Equal(4, EZQforms.ImpCrvForm.TabControl.SelectedIndex)
        Assert.Equal("imp.projection_only", CurrentAction_ID())
        EZQforms.ImpCrvForm.Close()

        ' Row 3: cumulative average estimation, started with no file.
        ImpCrv_Inf.AppId = 3
        sEZQFile(0) = String.Empty
        Assert.True(Initiate_App_Form())
        Assert.True(Messages.Count = 0, String.Join(vbLf, Messages))
        Assert.Equal(0, EZQforms.ImpCrvForm.TabControl.SelectedIndex)
        Assert.True(EZQforms.ImpCrvForm.optCrvtype_CA.Checked)
        Assert.Equal("imp.data", CurrentAction_ID())
        EZQforms.ImpCrvForm.Close()
    End Sub

    ''' <summary>
    ''' The lot-data graph is drawn by the Excel chart and its picture reaches Image1.
    ''' </summary>
    <Fact>
    Public Sub GraphLotData_ShowsChartPicture()
        StartMain()
        ImpCrv_Inf.AppId = 4
        sEZQFile(0) = String.Empty
        Assert.True(Initiate_App_Form())
        With EZQforms.ImpCrvForm
            .spdData_Sheet1.RowCount = 3
            For r As Integer = 0 To 2
                .spdData_Sheet1.Cells(r, 0).Value = r * 10
                .spdData_Sheet1.Cells(r, 1).Value = r * 10 + 10
                .spdData_Sheet1.Cells(r, 3).Value = 100 - r * 10
            Next
            .btnNext.PerformClick()
            .btnGraphData_0.PerformClick()
            Assert.True(Messages.Count = 0, String.Join(vbLf, Messages))
            Assert.Equal(5, .TabControl.SelectedIndex)
            Assert.NotNull(.Image1.Image)
            .Close()
        End With
    End Sub

End Class
