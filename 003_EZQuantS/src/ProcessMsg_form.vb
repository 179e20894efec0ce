''' <summary>
''' Shows a message form as an MDI child of the main form and disables the work form beneath it
''' while it is open. On construction it closes an earlier copy of itself found on top, disables the
''' topmost visible child if it was enabled and remembers that child's name, then attaches to the
''' main form and centres there. On close it re-enables the topmost visible child with the
''' remembered name. While visible it sets Deactivate_MainForm_Tool_Edit_strips, and the Cancel
''' button records the request in Cancelled.
''' </summary>
Public Class ProcessMsg_form
    Friend Cancelled As Boolean = False
    ''' <summary>
    ''' Stays empty when the topmost visible child was already disabled on load.
    ''' </summary>
    Private PredForm_Name As String = String.Empty

    ''' <summary>
    ''' Load's work runs here, before the window exists: under Mono, setting MdiParent from the Load
    ''' raised while the window is created leaves that first window on screen after the form closes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Msg_form_Load(Me, EventArgs.Empty)
    End Sub

    Private Sub Msg_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            Dim F As Form
            Dim sFormName As String = String.Empty
            With EZQforms.Main
                ' Walks from the last child, so if several children share the remembered name only
                ' the last visible one is re-enabled.
                For i As Int32 = .MdiChildren.Count - 1 To 0 Step -1
                    F = .MdiChildren(i)
                    If F.Name = Me.Name Then
                        ' not of interest
                    ElseIf F.Name = PredForm_Name Then
                        If F.Visible Then
                            F.Enabled = True
                            Exit For
                        End If
                    End If
                Next
            End With
        Catch
        End Try
    End Sub

    Private Sub Msg_form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Load's work has already run in New; under Mono, Load is raised again once the window exists.
        If Me.MdiParent IsNot Nothing Then Exit Sub
        Dim F As Form = Nothing
        Dim bSetBack_PredForm As Boolean = False
        Try
            With EZQforms.Main
                If .MdiChildren.Count > 0 Then
                    ' Only the last child is checked for an earlier copy of this form.
                    F = .MdiChildren(.MdiChildren.Count - 1)
                    If F.Name = Me.Name Then
                        F.Close()
                    End If
                End If
                For i As Int32 = .MdiChildren.Count - 1 To 0 Step -1
                    F = .MdiChildren(i)
                    With F
                        If .Visible Then
                            If .Enabled Then
                                PredForm_Name = .Name
                                .Enabled = False
                                bSetBack_PredForm = True
                            End If
                            ' The search stops at the first visible child whether or not it was
                            ' enabled, so a child that was already disabled is neither recorded
                            ' nor re-enabled later.
                            Exit For
                        End If
                    End With
                Next
                Me.MdiParent = EZQforms.Main
                CenterInMDI(Me)
            End With
        Catch ex As Exception
            ' If attaching fails, the child disabled above is enabled again so it is not left
            ' locked.
            With F
                If Not F Is Nothing Then
                    If bSetBack_PredForm Then .Enabled = True
                End If
            End With
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub Msg_form_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Deactivate_MainForm_Tool_Edit_strips = Me.Visible
        ' Processes pending messages so the change takes effect before the handler returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
