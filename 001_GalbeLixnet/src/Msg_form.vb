Public Class Msg_form
    ''' <summary>
    ''' Set only by the Cancel button; the form closes right after.
    ''' </summary>
    Friend Cancelled As Boolean = False

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MdiParent = EZQforms.Main
    End Sub
    Private Sub Msg_form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CenterInMDI(Me)
        Catch
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cancelled = True
        Me.Close()
    End Sub
End Class
