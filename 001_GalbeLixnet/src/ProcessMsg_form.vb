''' <summary>
''' Shows a message window with a Cancel button as an MDI child of EZQforms.Main, and locks the form
''' beneath it while it is open. The constructor finds the topmost visible child, disables it if it
''' is enabled, and stores its name in PredForm_Name. The FormClosed handler uses that name to find
''' and re-enable the same child. Cancelled records whether the Cancel button closed the window.
''' Each visibility change also sets Deactivate_MainForm_Tool_Edit_strips.
''' </summary>
Public Class ProcessMsg_form

    Friend Cancelled As Boolean = False
    Private PredForm_Name As String = String.Empty

    Public Sub New()
        InitializeComponent()
        Dim currForm As Form = Nothing
        Dim deactivated As Boolean = False
        Try
            With EZQforms.Main
                If .MdiChildren.Count > 0 Then
                    currForm = .MdiChildren(.MdiChildren.Count - 1)
                    If currForm.Name = Me.Name Then                   'In case close all is called before previous form has unloaded.
                        currForm.Close()
                    End If
                End If
                ' Find the top form for disabling (make the last form in mdi.children array that is not this form and is enabled,unless not enabled).
                For indx As Integer = .MdiChildren.Count - 1 To 0 Step -1
                    currForm = .MdiChildren(indx)
                    If currForm.Visible Then
                        ' If the top visible child is already disabled, PredForm_Name stays empty,
                        ' so closing this form re-enables nothing.
                        If Not currForm.Enabled Then
                            Exit For     'Already disabled
                        End If
                        PredForm_Name = currForm.Name
                        currForm.Enabled = False
                        deactivated = True
                        Exit For
                    End If
                Next indx
                ' Becoming an MDI child only after the search keeps this form out of the children
                ' it scanned.
                Me.MdiParent = EZQforms.Main
            End With
        Catch ex As Exception
            ' On any failure, a child that was disabled here is enabled again, so it is not left
            ' locked.
            If currForm IsNot Nothing Then
                If deactivated Then
                    currForm.Enabled = True
                End If
            End If
        End Try
    End Sub


    Private Sub Msg_form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim currForm As Form
            With EZQforms.Main
                For indx As Integer = EZQforms.Main.MdiChildren.Count - 1 To 0 Step -1
                    currForm = .MdiChildren(indx)
                    ' The match is by name, scanning from the top, and it skips any instance of
                    ' this form.
                    If currForm.Name <> Me.Name AndAlso currForm.Name = PredForm_Name AndAlso currForm.Visible Then
                        currForm.Enabled = True
                        Exit For
                    End If
                Next indx
            End With
        Catch
        End Try
    End Sub

    Private Sub Msg_form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            CenterInMDI(Me)
        Catch
        End Try
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub Msg_form_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The strips follow this form's visibility, and DoEvents processes pending messages so the
        ' change shows at once.
        Deactivate_MainForm_Tool_Edit_strips = Me.Visible
        Application.DoEvents()
    End Sub

End Class
