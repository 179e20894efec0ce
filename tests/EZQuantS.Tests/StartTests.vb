Imports System.IO
Imports EZQuantS
Imports Xunit

''' <summary>
''' The program's start through Module1.Main, and the shell the other tests use: the main form
''' built and shown as Sub Main does, messages closed and recorded so a test fails instead of
''' waiting, and small .ezq files written the way Save_EZQ_Sampling_File writes them.
''' </summary>
Public Class StartTests

    Friend Shared Messages As New List(Of String), WindowErrors As New List(Of String)
    ''' <summary>The answer given to the next messages (Cancel when a test sets none).</summary>
    Friend Shared Answer As DialogResult = DialogResult.Cancel
    Private Shared WithEvents DialogCloser As Timer

    ''' <summary>
    ''' Closes what earlier tests left open and starts recording messages.
    ''' </summary>
    Friend Shared Sub Reset()
        If DialogCloser Is Nothing Then
            DialogCloser = New Timer With {.Interval = 100, .Enabled = True}
            ' Under Mono an exception in a window's message handler otherwise ends the message loop
            ' (Application.Exit, which asks "Exit EZ-Quant?"); it is kept here instead.
            AddHandler Application.ThreadException, Sub(sender, e) WindowErrors.Add(e.Exception.Message)
        End If
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            frm.Dispose()
        Next
        Messages.Clear()
        Answer = DialogResult.Cancel
        ReturnTab(0).Indx = 0
        Samp_Inf = Nothing
        SPlan = Nothing
        VarSSz = Nothing
        For i As Integer = 0 To sFileList.Length - 1
            sFileList(i) = String.Empty
        Next
    End Sub

    ''' <summary>
    ''' Builds and shows the main form as Sub Main does; Shown opens the start screen.
    ''' </summary>
    Friend Shared Sub StartMain()
        Reset()
        gsAppVer = "2.0.0"
        EZQforms.Main = New Main_form
        EZQforms.Main.Show()
        Application.DoEvents()
    End Sub

    Private Shared Sub DialogCloser_Tick(sender As Object, e As EventArgs) Handles DialogCloser.Tick
        If EZQforms.DialogMsg IsNot Nothing AndAlso EZQforms.DialogMsg.Visible Then
            Messages.Add(EZQforms.DialogMsg.RichTextBox1.Text)
            EZQforms.DialogMsg.DialogResult = Answer
        End If
    End Sub

    ''' <summary>File > Open's handler, as it is called with the chosen file in sEZQFile(0).</summary>
    Friend Shared Sub OpenFile(sFile As String)
        sEZQFile(0) = sFile
        EZQforms.Main.mnuFileOpen_Click_Handler(sEZQFile(0))
    End Sub

    ''' <summary>
    ''' Writes an .ezq file: header, [DATA], counts, names, strata lines, then high dollar and
    ''' stratum items as {reviewed, questioned} pairs.
    ''' </summary>
    Friend Shared Function WriteEzq(sType As String, HiDlr(,) As Double, Strata()() As Object, Items(,) As Double) As String
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ezq")
        Dim sb As New Text.StringBuilder
        sb.AppendLine("""EZ-QuantS Ver 2.0.0, " & sType & ", Sample Results""")
        sb.AppendLine("""[DATA]""")
        sb.AppendLine(String.Format("""{0}"",""{1}"",""3""", HiDlr.GetLength(0), Strata.Length))
        sb.AppendLine("""Description"",""Reviewed Amount"",""Questioned Amount""")
        For Each st As Object() In Strata
            sb.AppendLine(String.Format("""{0}"",""{1}"",""{2}"",""{3}""", st))
        Next
        For Each a As Double(,) In {HiDlr, Items}
            For i As Integer = 0 To a.GetLength(0) - 1
                sb.AppendLine(String.Format("""{0}"",""item {0}"",""{1}"",""{2}"",""""", i + 1, a(i, 0), a(i, 1)))
            Next
        Next
        File.WriteAllText(sFile, sb.ToString)
        Return sFile
    End Function

    ''' <summary>
    ''' Module1.Main runs as the program does (splash, recent files, Application.Run); once the start
    ''' screen shows, an .ezq file is opened through File > Open's handler, and the evaluator must
    ''' come up with its strata.
    ''' </summary>
    <Fact>
    Public Sub Main_ShowsStartScreen_AndOpensEvaluatorForEzqFile()
        Dim sFile As String = WriteEzq("Physical Unit Sampling", New Double(,) {{500, 0}}, {New Object() {"P/U", 2, 50, 5000}}, New Double(,) {{100, 0}, {200, 10}})
        Dim bStartScreen, bEvaluator As Boolean, Failure As Exception = Nothing
        Reset()
        Dim Driver As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler Driver.Tick,
            Sub()
                If EZQforms.Main Is Nothing OrElse Not EZQforms.Main.Visible Then Exit Sub
                Driver.Stop()
                Try
                    bStartScreen = FormExists(EZQforms.InitOpen) AndAlso EZQforms.InitOpen.MdiParent Is EZQforms.Main
                    sEZQFile(0) = sFile
                    EZQforms.Main.mnuFileOpen_Click_Handler(sEZQFile(0))
                    With EZQforms.Evaluation_Amounts
                        bEvaluator = FormExists(EZQforms.Evaluation_Amounts) AndAlso Not FormExists(EZQforms.InitOpen) _
                            AndAlso .spdStrataDefinitions_Sheet1.Cells(1, 3).Value = 50 AndAlso Samp_Inf.AppId = 4
                        .Close()
                    End With
                Catch ex As Exception
                    Failure = ex
                Finally
                    EZQforms.Main.Close()
                End Try
            End Sub
        Module1.Main()
        Driver.Dispose()
        If Failure IsNot Nothing Then Throw Failure
        Assert.True(bStartScreen)
        Assert.True(bEvaluator, String.Join(" | ", Messages))
        Assert.Equal(sFile, sFileList(0))
    End Sub

End Class
