' Acts as a cancellable message form hosted as an MDI child of EZQforms.Main. While it is shown,
' it disables the newest visible sibling and remembers that sibling's name. When it closes, it
' enables that sibling again. The Cancel button sets Cancelled before closing. Visibility changes
' are mirrored into Deactivate_MainForm_Tool_Edit_strips.
Partial Public Class ProcessMsg_form

    ''' <summary>
    ''' Only btnCancel_Click sets this, so it stays False when the form closes any other way.
    ''' </summary>
    Friend Cancelled As Boolean = False
    ''' <summary>
    ''' Stays empty unless the constructor actually disabled a sibling; the FormClosed handler looks
    ''' for this name to re-enable it.
    ''' </summary>
    Private PredForm_Name As String = String.Empty
    Public Sub New()
        InitializeComponent()

        Dim MDIprevForm As System.Windows.Forms.Form = Nothing
        Dim bDeActivated As Boolean = False
        Try
            With EZQforms.Main
                ' If the newest child is another instance of this form, it is closed, so two
                ' copies are not stacked.
                If .MdiChildren.Count > 0 Then
                    MDIprevForm = .MdiChildren(.MdiChildren.Count - 1)
                    If MDIprevForm.Name = Me.Name Then
                        MDIprevForm.Close()
                    End If
                End If

                ' Walks from the newest child back; if the first visible one is already disabled,
                ' it stops without recording a name, so closing will not enable a form this
                ' instance did not disable.
                For i As Integer = .MdiChildren.Count - 1 To 0 Step -1
                    MDIprevForm = .MdiChildren(i)
                    If MDIprevForm.Visible Then
                        If MDIprevForm.Enabled = False Then Exit For
                        PredForm_Name = MDIprevForm.Name
                        MDIprevForm.Enabled = False
                        bDeActivated = True
                        Exit For
                    End If
                Next
                Me.MdiParent = EZQforms.Main
            End With

        Catch ex As Exception
            ' Undoes the disable if a later step throws, so the sibling is not left locked.
            If MDIprevForm IsNot Nothing AndAlso bDeActivated Then MDIprevForm.Enabled = True
        End Try
    End Sub
    Private Sub Msg_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            With EZQforms.Main
                For i As Integer = .MdiChildren.Count - 1 To 0 Step -1
                    Dim MDIprevForm = .MdiChildren(i)
                    If MDIprevForm.Name = Me.Name Then Continue For
                    ' The sibling is re-enabled only if it is still visible; this form itself is
                    ' skipped.
                    If MDIprevForm.Name = PredForm_Name AndAlso MDIprevForm.Visible Then
                        MDIprevForm.Enabled = True
                        Exit For
                    End If
                Next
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

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Cancelled = True
        Me.Close()
    End Sub

    Private Sub Msg_form_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' True while the form is shown and False once it is hidden; DoEvents lets pending messages
        ' run so the change takes effect at once.
        Deactivate_MainForm_Tool_Edit_strips = Me.Visible
        Application.DoEvents()
    End Sub
End Class
