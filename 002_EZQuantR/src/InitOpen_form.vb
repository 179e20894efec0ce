' A start-up dialog, shown inside the main MDI window, that lets the user start a new application
' or open an existing one. On load it fills the list with a fixed first entry followed by the
' non-blank, trimmed names from sFileList. It then selects that first entry and checks the
' existing-application option. OK passes "Reg" to NewFileSelectionHandler or
' ExistingFileSelectionHandler, and double-clicking the list runs the same path. The radio buttons
' enable or disable the list, and hovering shows a tooltip for names wider than the list.
Option Strict Off
Option Explicit On
Imports System
Imports System.ComponentModel
Imports FarPoint.Win

Partial Public Class InitOpen_form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'set this form's MDI parent
        MdiParent = EZQforms.Main

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim iFileFlag As Integer
        Dim sStr2, sAppType As String

        Try
            If optStartNewApp.Checked Then

                NewFileSelectionHandler("Reg")
            ElseIf optExistingApp.Checked Then

                ' Index 0 is the fixed "More Files ..." entry added on load, so it passes an empty
                ' name, while any higher index passes the listed name; with nothing selected (-1)
                ' neither branch runs and OK does nothing.
                iFileFlag = lstFiles.SelectedIndex

                If iFileFlag = 0 Then

                    sAppType = "Reg"
                    sStr2 = ""
                    ExistingFileSelectionHandler(sAppType, sStr2)

                ElseIf iFileFlag > 0 Then

                    sAppType = "Reg"
                    sStr2 = CStr(lstFiles.Items(lstFiles.SelectedIndex))
                    ExistingFileSelectionHandler(sAppType, sStr2)
                End If

            End If
        Catch ex As Exception

            ' Failures from either handler are reported to the user with the "/O" dialog option
            ' instead of propagating.
            sStr2 = ex.Message
            Display_Dialog(sStr2, " ", "/O")
        End Try
    End Sub

    Private Sub InitOpen_form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try

            CenterInMDI(Me)

        Catch
        End Try
    End Sub

    Private Sub InitOpen_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'even if no files are to be displayed the option "more files" must come up
            lstFiles.Items.Add("More Files ...")

            ' Blank entries are skipped, so list positions need not line up with sFileList indices
            ' and only the item text is passed on.
            For i As Integer = 0 To sFileList.GetUpperBound(0)
                If sFileList(i).Trim <> String.Empty Then
                    lstFiles.Items.Add(sFileList(i).Trim)
                End If
            Next

            ' With the first entry selected and the existing option checked, pressing OK straight
            ' away takes the empty-name "More Files" path.
            lstFiles.SetSelected(0, True)

            optExistingApp.Checked = True

        Catch ex As Exception
            Dim stmp, sTitle, sOpt As String

            stmp = ex.Message
            sTitle = " "
            sOpt = "/O"
            Display_Dialog(stmp, sTitle, sOpt)
        End Try
    End Sub

    Private Sub lstFiles_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstFiles.MouseMove
        Dim Button As Integer = eventArgs.Button
        Dim Y As Single = eventArgs.Y

        Try

            ' Zero means no mouse button is held, so tooltips are only updated while hovering.
            If Button = 0 Then                      'not dragging mouse button

                With lstFiles
                    ' Row offset plus first visible row; for example Y 40, ItemHeight 13 and
                    ' TopIndex 5 give Int(3.08) + 5 = item 8, and a pointer below the last item
                    ' yields an index past Count - 1.
                    Dim Index As Integer = Int(Y / .ItemHeight) + .TopIndex    'calculate the item index

                    If Index >= 0 And Index <= .Items.Count - 1 Then    'if within list bounds

                        Dim textWidth As Single
                        Using g As System.Drawing.Graphics = CreateGraphics()
                            textWidth = g.MeasureString(.GetItemText(.Items(Index).ToString.Trim), lstFiles.Font).Width
                        End Using
                        ' Only names whose measured width exceeds the list's width get a tooltip,
                        ' since shorter ones are already fully visible.
                        If textWidth > lstFiles.Width Then  'If tooltip text should be displayed
                            ToolTip1.SetToolTip(lstFiles, .GetItemText(.Items(Index)))  'show tooltip
                        Else                                            'If text should not be displayed
                            ToolTip1.Hide(lstFiles)                     'Hide any visible tooltip
                        End If
                    Else
                        ToolTip1.Hide(lstFiles)                         'Hide any visible tooltip
                    End If

                End With
            End If
        Catch ex As Exception
            Dim stmp, sTitle, sOpt As String

            stmp = ex.Message
            sTitle = " "
            sOpt = "/O"
            Display_Dialog(stmp, sTitle, sOpt)
        End Try

    End Sub

    Private Sub optStartNewApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStartNewApp.CheckedChanged
        ' The list is toggled only once the radio button has a window handle.
        If optStartNewApp.IsHandleCreated Then
            lstFiles.Enabled = False
        End If
    End Sub

    Private Sub optExistingApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExistingApp.CheckedChanged
        If optExistingApp.IsHandleCreated Then
            lstFiles.Enabled = True
        End If
    End Sub

    Private Sub lstFiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFiles.DoubleClick
        Try
            ' The double-click reuses the OK logic, which reports its own errors, so this catch
            ' only absorbs anything that escapes it.
            btnOK_Click(btnOK, New System.EventArgs())
        Catch
            'doesn't matter if the file doesn't open
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Cancel just closes the form without calling either selection handler.
            Me.Close()
        Catch
        End Try
    End Sub
End Class
