Imports System.Math

Public Class InitOpen_form
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' The layout is 001's start screen (linked); the texts and the application list are this program's.
        optExistingApp.Text = "Open an Existing Sampling File" & vbCrLf & "(sample data or sample plan)"
        optStartNewApp.Text = "Start a New Sampling Application"
        GroupBox1.Text = "Select Sampling Application"
        GroupBox1.Height = 225
        ListBox1.Height = 184
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(New Object() {"1)  Attribute Sample Size", "2)  Attribute Sample Evaluation", "3)  Attribute Random Numbers", "4)  Variables Sample Size", "5)  Variables Random Numbers", "6)  Physical Unit Sample Selection", "7)  Dollar Unit Sample Selection", "8)  Physical Unit Sample Evaluation", "9)  Dollar Unit Sample Evaluation"})
        MdiParent = EZQforms.Main
        ' Shrinks the form by the tab header height less one pixel and shrinks the headers to 1x1,
        ' so the pages are switched only by code. With the designer's 20-pixel headers the form
        ' loses 19 pixels.
        Height = Height - (TabControl.ItemSize.Height - 1)
        TabControl.ItemSize = New Size(1, 1)
    End Sub
    Private Sub InitOpen_form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Initiate the form in the MDI Window
        Try
            ' A centering failure is ignored so the form still shows.
            EZQ_Common.CenterInMDI(Me)
        Catch
        End Try
    End Sub
    Private Sub btnback_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' Going back re-checks the existing-file option and re-enables OK, because the file list
        ' always holds at least the "More Files ..." row.
        TabControl.SelectTab(0)
        btnBack.Visible = False
        optExistingApp.Checked = True
        btnOK.Enabled = True
    End Sub
    Private Sub optStartNewApp_CheckedChanged(sender As Object, e As EventArgs) Handles optStartNewApp.CheckedChanged
        If optStartNewApp.Checked Then
            TabControl.SelectTab(1)
            Text = "Initiate an Application"
            btnBack.Visible = True
            ' Re-checks the selection, since a procedure may have been picked before the user went
            ' back.
            btnOK.Enabled = (ListBox1.SelectedIndex >= 0)
        End If
    End Sub
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Allows the user to select a new or existing case study file 
        Dim iSelIndex As Integer
        Dim sFileString As String
        '
        Try
            ' Page 1 is the application list, so OK there starts the new application with the AppId
            ' already set by the list selection.
            If TabControl.SelectedIndex = 1 Then
                ' Start New Application
                EZQforms.Main.mnuFileNew_Click(btnOK, New EventArgs)
            Else
                If optStartNewApp.Checked = True Then
                    ' Start New Sampling Application
                    TabControl.SelectTab(1)
                    btnOK.Enabled = (ListBox1.SelectedIndex >= 0)
                Else
                    iSelIndex = lstFiles.SelectedIndex
                    ' Index 0 is always the "More Files ..." entry added first in Load, so an
                    ' empty name is passed for the handler to ask for a file.
                    If iSelIndex = 0 Then
                        sFileString = ""
                        EZQ_Common.ExistingFileSelectionHandler("Smp", sFileString)
                    ElseIf iSelIndex > 0 Then
                        sFileString = CType(lstFiles.Items.Item(lstFiles.SelectedIndex), String)
                        EZQ_Common.ExistingFileSelectionHandler("Smp", sFileString)
                        Exit Sub
                    End If
                End If
            End If
        Catch exc As Exception
            sFileString = exc.Message
            EZQ_Common.Display_Dialog(sFileString, " ", "/O")
        End Try
    End Sub
    Private Sub InitOpen_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialially load the listbox for selecting a file using the file previously selected
        Dim iCount As Integer
        '
        Try
            ' Add a special case for user
            lstFiles.Items.Add("More Files ...")
            ' Set lstFiles array to the path name + file name already selected by the user under Operation
            For iCount = 0 To sFileList.GetUpperBound(0)
                ' Blank or whitespace-only entries in sFileList are skipped, and kept names are
                ' stored trimmed.
                If sFileList(iCount).Trim <> String.Empty Then lstFiles.Items.Add(sFileList(iCount).Trim)
            Next
            '
            lstFiles.SetSelected(0, True)
            ' Start with an existing application if user selects
            optExistingApp.Checked = True
        Catch exc As Exception
            EZQ_Common.Display_Dialog(exc.Message, " ", "/O")
        End Try
    End Sub
    Private Sub lstFiles_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstFiles.MouseMove
        ' Purpose to force a hover tip display
        ' if available, over a file name or =0 (for [more files|...])
        Dim buttonCode As Integer = CInt(eventArgs.Button)
        Dim yPosition As Single = eventArgs.Y
        '
        Try
            ' Check for selected condition = NONE SELECTED (0)
            If buttonCode = 0 Then
                Dim iCount As Integer
                With lstFiles
                    ' Turns the pointer's Y into an item index. With ItemHeight 18, Y = 40 and
                    ' TopIndex 3, Int(2.22) = 2, so the row is item 5.
                    iCount = CInt(Int(yPosition / .ItemHeight) + .TopIndex)
                    ' A pointer below the last item gives an index past the end, so the tip is
                    ' hidden instead.
                    If iCount >= 0 And iCount <= .Items.Count - 1 Then
                        ' The tip shows only when the trimmed text is wider than the list, meaning
                        ' the path is cut off.
                        Dim textWidth As Single
                        Using g As Graphics = CreateGraphics()
                            textWidth = g.MeasureString(.GetItemText(CStr(.Items.Item(iCount).ToString).Trim), lstFiles.Font).Width
                        End Using
                        If textWidth > lstFiles.Width Then
                            ' Over a selected assembly or the blank line
                            ToolTip1.SetToolTip(lstFiles, .GetItemText(.Items.Item(iCount)))
                        Else
                            ToolTip1.Hide(lstFiles)
                        End If
                    Else
                        ToolTip1.Hide(lstFiles)
                    End If
                End With
            End If
        Catch exc As Exception
            EZQ_Common.Display_Dialog(exc.Message, " ", "/O")
        End Try
    End Sub
    Private Sub optExistingApp_CheckedChanged(sender As Object, e As EventArgs) Handles optExistingApp.CheckedChanged
        ' The title and list change only after the button has a window handle.
        If optExistingApp.IsHandleCreated Then
            Text = "Initiate or Continue an Application"
            lstFiles.Enabled = True
        End If
    End Sub
    Private Sub lstFiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFiles.DoubleClick
        ' Use Double Click to run the application [open button]
        Try
            ' The sender is not used by btnOK_Click, so double-click behaves exactly like OK.
            btnOK_Click(ListBox1, New EventArgs)
        Catch
        End Try
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Close this form
        Try
            ' -1 lies outside the AppIds set by the application list.
            Samp_Inf.AppId = -1
            Close()
        Catch
        End Try
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Cleared first so that a lost selection (-1) leaves no stale description.
        Label3.Text = ""
        ' The list position does not equal AppId: the rows map to 10, 12, 11, 0, 1, 2, 3, 4, 5.
        Select Case ListBox1.SelectedIndex
            Case 0
                Samp_Inf.AppId = 10
                Label3.Text = "- Sample size for an attribute (error rate) sample" & vbCrLf _
                & "- Discovery, one-step or two-step acceptance, or estimation sampling"
            Case 1
                Samp_Inf.AppId = 12
                Label3.Text = "- Evaluation of an attribute sample" & vbCrLf _
                & "- Precision limits of the error rate or achieved confidence"
            Case 2
                Samp_Inf.AppId = 11
                Label3.Text = "- Sets of random numbers for an attribute sample" & vbCrLf _
                & "- The attribute sample sizer is also available"
            Case 3
                Samp_Inf.AppId = 0
                Label3.Text = "- Sample size for a variables (amounts) sample" & vbCrLf _
                & "- Physical unit or dollar unit sampling, with a high-dollar stratum option"
            Case 4
                Samp_Inf.AppId = 1
                Label3.Text = "- Sets of random numbers for a variables sample" & vbCrLf _
                & "- The variables sample sizer is also available"
            Case 5
                Samp_Inf.AppId = 2
                Label3.Text = "- Physical unit sample selected from an imported universe" & vbCrLf _
                & "- Text, Excel or Access input; saved as an EZ-Quant sampling file (*.ezq)"
            Case 6
                Samp_Inf.AppId = 3
                Label3.Text = "- Dollar unit sample selected from an imported universe" & vbCrLf _
                & "- Text, Excel or Access input; saved as an EZ-Quant sampling file (*.ezq)"
            Case 7
                Samp_Inf.AppId = 4
                Label3.Text = "- Evaluation of a physical unit sample" & vbCrLf _
                & "- Sample summary, projection with confidence limits, contributions"
            Case 8
                Samp_Inf.AppId = 5
                Label3.Text = "- Evaluation of a dollar unit sample" & vbCrLf _
                & "- Sample summary, projection with confidence limits, contributions"
        End Select
        ' OK stays disabled until an application is picked, because the new-file call depends on
        ' AppId.
        btnOK.Enabled = (ListBox1.SelectedIndex >= 0)
    End Sub

End Class
