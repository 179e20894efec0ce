Imports System.Windows.Forms
Imports Xunit
Imports GalbeLix.net

''' <summary>
''' Starts analyses through the program's own start (StartTests.StartMain closes and records every
''' message), fills the lot grid, and answers the modal forms the program opens.
''' </summary>
Friend Module ImpCrvTestKit

    ''' <summary>
    ''' Starts a fresh program run and opens a new analysis form for the given procedure. The model
    ''' chosen here is the one the fit tests below expect: 1 for AppId 3 and 2 for AppId 4.
    ''' </summary>
    Friend Function StartAnalysis(ByVal iAppId As Integer) As ImpCrv_form
        StartTests.StartMain()
        ImpCrv_Inf.AppId = iAppId
        ' AppIds 1 and 3 get model 1 and every other AppId gets model 2. The production-break test
        ' later reads model 4 for AppId 6 after CalcCrv, so the fit can still change it.
        ImpCrv_Inf.Model = If(iAppId = 1 OrElse iAppId = 3, 1, 2)
        ' An empty file name keeps a file left from an earlier test from being loaded into this
        ' analysis.
        sEZQFile(0) = String.Empty
        Assert.True(Initiate_App_Form())
        ' Lets pending window messages run before the test touches the form.
        Application.DoEvents()
        Return EZQforms.ImpCrvForm
    End Function

    ''' <summary>
    ''' Lots (begin, end) whose hours per unit follow Y = 100 X^b exactly, summed unit by unit; for
    ''' the cumulative average theory the lot's hours are 100 (E^(b+1) - B^(b+1)).
    ''' </summary>
    Friend Sub EnterLots(ByVal frm As ImpCrv_form, ByVal bCumAvg As Boolean, ParamArray dLots() As Double)
        ' b = ln 0.9 / ln 2, about -0.152, so each doubling of units multiplies the hours by 0.9
        ' (2^b = 0.9).
        Dim b As Double = Math.Log(0.9) / Math.Log(2.0)
        With frm.spdData_Sheet1
            ' Values are read in pairs. With an odd count, integer division drops the last value.
            .RowCount = dLots.Length \ 2
            For i As Integer = 0 To .RowCount - 1
                Dim dBgn As Double = dLots(2 * i), dEnd As Double = dLots(2 * i + 1), dTot As Double = 0.0
                If bCumAvg Then
                    ' The first N units average 100 N^b, so together they take 100 N^(b+1); the
                    ' lot is the difference of two such totals. For lot 0–10 this gives 100 ×
                    ' 10^0.848 ≈ 704.7 hours.
                    dTot = 100.0 * (dEnd ^ (b + 1.0) - dBgn ^ (b + 1.0))
                Else
                    ' CInt assumes whole-number lot bounds. For lot 0–5 the sum is 100 (1 + 0.9 +
                    ' 0.8462 + 0.81 + 0.7829) = 433.9.
                    For u As Integer = CInt(dBgn) + 1 To CInt(dEnd) : dTot += 100.0 * u ^ b : Next
                End If
                .Cells(i, 0).Value = dBgn
                .Cells(i, 1).Value = dEnd
                ' Stores hours per unit rather than the lot total: 433.9 / 5 ≈ 86.78 for lot 0–5.
                .Cells(i, 3).Value = dTot / (dEnd - dBgn)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Runs act on each tick of a timer until it returns True, so a modal form opened meanwhile can
    ''' be answered.
    ''' </summary>
    Friend Sub WhenShown(ByVal act As Func(Of Boolean))
        ' The form timer ticks on the UI thread, including inside a modal form's message loop, so
        ' act can reach a form that a later blocking call shows.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' act must keep returning False until its form is there; the timer
                               ' retries every 50 ms until then.
                               If act() Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' True when the screen shows a picture inside pic: the chart's white face and its dark axes.
    ''' </summary>
    Friend Function bPictureOnScreen(ByVal pic As PictureBox) As Boolean
        ' Captures what is really on screen over the client area, so a window covering it changes
        ' the result.
        Dim r As Drawing.Rectangle = pic.RectangleToScreen(pic.ClientRectangle)
        For iTry As Integer = 1 To 40                                   ' up to about 2 s for the paint to land
            Application.DoEvents() : Threading.Thread.Sleep(50)
            Using bmp As New Drawing.Bitmap(r.Width, r.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                g.CopyFromScreen(r.Location, Drawing.Point.Empty, r.Size)
                Dim bWhite As Boolean = False, bDark As Boolean = False
                ' Samples every second pixel in each direction, a quarter of the area.
                For x As Integer = 0 To r.Width - 1 Step 2
                    For y As Integer = 0 To r.Height - 1 Step 2
                        Dim c As Drawing.Color = bmp.GetPixel(x, y)
                        bWhite = bWhite OrElse c.GetBrightness > 0.99
                        bDark = bDark OrElse c.GetBrightness < 0.2
                    Next
                Next
                ' Both a near-white pixel and a dark pixel must show in the same capture. A blank
                ' face alone does not count.
                If bWhite AndAlso bDark Then Return True
            End Using
        Next
        ' Reached when 40 tries of 50 ms each, about 2 s, never show both.
        Return False
    End Function

End Module

''' <summary>
''' Lot data that lie exactly on a 90% curve must fit with slope 90, a = 100 and R² = 1.
''' </summary>
Public Class CurveTests

    Private Shared ReadOnly b90 As Double = Math.Log(0.9) / Math.Log(2.0)

    <Fact>
    Public Sub UnitCurve_Exact90Pct_FitsSlope90AndRsq1_InBothReports()
        Dim frm As ImpCrv_form = StartAnalysis(4)
        ' Four lots: 0–5, 5–15, 15–30 and 30–50.
        EnterLots(frm, False, 0, 5, 5, 15, 15, 30, 30, 50)
        frm.btnNext.PerformClick()
        Assert.Equal(1, frm.TabControl.SelectedIndex)

        frm.btnShowRegrResults.PerformClick()
        Assert.Equal(3, frm.TabControl.SelectedIndex)
        Assert.Equal(2, ImpCrv_Inf.Model)
        ' The stats are read from index 2 because StartAnalysis set model 2 for AppId 4.
        Assert.Equal(b90, ICStats(2).B, 6)
        Assert.Equal(100.0, ICStats(2).A, 4)
        Assert.Equal(1.0, ICStats(2).Rsq, 6)
        With frm.spdShow_Sheet1
            Assert.Equal("Slope (%)", .Cells(2, 0).Text)
            ' The slope is shown as a percent: 100 × 2^b = 90.
            Assert.Equal(90.0, CDbl(.Cells(2, 1).Value), 4)
        End With

        frm.btnBack.PerformClick()
        frm.btnShowPctDiff.PerformClick()
        With frm.spdShow_Sheet1
            Assert.Equal(4, .RowCount)
            For i As Integer = 0 To 3
                ' Column 7 holds the per-lot difference, which is zero because every lot lies on
                ' the fitted curve.
                Assert.Equal(0.0, CDbl(.Cells(i, 7).Value), 4)
            Next
        End With
    End Sub

    <Fact>
    Public Sub CumAvgCurve_Exact90Pct_FitsSlope90()
        Dim frm As ImpCrv_form = StartAnalysis(3)
        EnterLots(frm, True, 0, 10, 10, 40, 40, 100, 100, 250)
        frm.btnNext.PerformClick()
        frm.btnShowRegrResults.PerformClick()
        Assert.Equal(1, ImpCrv_Inf.Model)
        Assert.Equal(b90, ICStats(1).B, 5)
        ' This fit is checked to 2 decimals for a, where the unit-curve test uses 4.
        Assert.Equal(100.0, ICStats(1).A, 2)
        Assert.Equal(1.0, ICStats(1).Rsq, 6)
    End Sub

    <Fact>
    Public Sub BadLotRow_GivesCheckDataMessage_AndStaysOnData()
        Dim frm As ImpCrv_form = StartAnalysis(4)
        EnterLots(frm, False, 0, 5, 5, 15, 15, 30)
        ' Lot 2 now ends at 3, below its begin of 5, so Next must refuse to move.
        frm.spdData_Sheet1.Cells(1, 1).Value = 3
        frm.btnNext.PerformClick()
        ' Joining all messages makes any extra message fail the exact comparison.
        Assert.Equal("Lot 2: the lot end must be a number greater than the units preceding the lot.", String.Join(vbLf, StartTests.Messages))
        Assert.Equal(0, frm.TabControl.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ProductionBreak_SpecsPageCountsLots_AndFitKeepsBreakPoint()
        Dim frm As ImpCrv_form = StartAnalysis(6)
        EnterLots(frm, False, 0, 5, 5, 15, 15, 30, 30, 50, 50, 70)
        ' Hours after unit 30 rise 10% as if improvement was lost at the break.
        For i As Integer = 3 To 4
            ' Rows 3 and 4 are the lots after unit 30 (30–50 and 50–70).
            frm.spdData_Sheet1.Cells(i, 3).Value = CDbl(frm.spdData_Sheet1.Cells(i, 3).Value) * 1.1
        Next
        frm.btnNext.PerformClick()
        ' For this procedure Next leads to the specs page, tab 2, whose grid lists all 5 lots.
        Assert.Equal(2, frm.TabControl.SelectedIndex)
        Assert.Equal(5, frm.DataGridView_Lots.RowCount)
        frm.txtBrkPnt.Text = "30"
        ' A break at 30 splits the lots into three that end by unit 30 and two after it.
        Assert.Equal("3", frm.lblBrkPnt_3.Text)
        Assert.Equal("2", frm.lblBrkPnt_4.Text)
        frm.btnNext.PerformClick()
        Assert.Equal(1, frm.TabControl.SelectedIndex)
        Assert.True(CalcCrv())
        Assert.Equal(4, ImpCrv_Inf.Model)
        Assert.Equal(30.0, ICStats(4).BrkPnt)
        ' C must come out positive and no greater than 30.
        Assert.InRange(ICStats(4).C, 0.0001, 30.0)
    End Sub

    <Fact>
    Public Sub GraphTwiceInARow_BothShowThePicture()
        Dim frm As ImpCrv_form = StartAnalysis(4)
        EnterLots(frm, False, 0, 5, 5, 15, 15, 30, 30, 50)
        frm.btnNext.PerformClick()
        For i As Integer = 1 To 2
            frm.btnShowGraph.PerformClick()
            Assert.Equal(5, frm.TabControl.SelectedIndex)
            ' The second pass checks that the picture is painted again after Back.
            Assert.True(bPictureOnScreen(frm.Image1), "graph " & i)
            frm.btnBack.PerformClick()
        Next
    End Sub

End Class
