''' <summary>
''' Graphing.ChooseGraph fills optGraph_0..4 (Text = equation, Tag = variable position) and shows
''' this modal. OK leaves Tag as "position,equation" of the checked option; Cancel or closing
''' leaves Tag empty.
''' </summary>
Public Class ChooseGraph_form

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        Me.Tag = String.Empty
    End Sub

    Private Sub ChooseGraph_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            EnablePredecessorForm()
            EZQforms.ChooseGraph = Nothing
        Catch
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            For Each opt As RadioButton In New RadioButton() {optGraph_0, optGraph_1, optGraph_2, optGraph_3, optGraph_4}
                If opt.Checked AndAlso opt.Visible Then
                    Me.Tag = opt.Tag.ToString & "," & opt.Text
                    Exit For
                End If
            Next
            Me.Close()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "ChooseGraph_form.btnOK_Click")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Tag = String.Empty
            Me.Close()
        Catch
        End Try
    End Sub

End Class
