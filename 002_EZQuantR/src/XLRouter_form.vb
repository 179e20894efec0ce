''' <summary>
''' Lets the user choose an Excel workbook and worksheet as the target for spreadsheet output. The
''' form opens as a child of the main MDI window. Choosing a workbook from lstWrkBk puts its name in
''' lblWrkBk_0, and that text change hands off to a shared EZQ_Common handler. Choosing a sheet from
''' lstWrkSht fills txtWrkSht and enables OK. OK checks both names through EZQ_Common, then closes
''' the form and starts the export; every close re-enables the preceding form.
''' </summary>
Public Class XLRouter_form
    Friend sDfltWSname As String
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        MdiParent = EZQforms.Main
    End Sub
#Region "Form Handlers"
    Private Sub XLRouter_form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        EZQ_Common.CenterInMDI(Me)
    End Sub
    Private Sub XLRouter_form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            EZQ_Common.EnablePredecessorForm()
        Catch
        End Try
    End Sub
#End Region
#Region "Object Handlers"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch
        End Try
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            EZQ_Common.XLRouter_cmdBrowse_Click_Handler(Me)
        Catch
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The export runs only when both trimmed names pass the check; otherwise the form
            ' stays open so the user can correct them.
            If EZQ_Common.GetXLBookAndSheetNames_OK(Me.lblWrkBk_0.Text.Trim, Me.txtWrkSht.Text.Trim) Then
                Me.Close()
                Print.Call_Prt_SpreadToXL() 'only applies to spreadsheet printing!

            End If
        Catch 'throwaway

        End Try
    End Sub
    Friend Sub lblWrkBk_0_TextChanged(sender As Object, e As EventArgs) Handles lblWrkBk_0.TextChanged
        Try
            ' The guard skips the shared handler while the label has no handle yet and when the
            ' text is emptied, as btnClear does.
            If Not lblWrkBk_0.IsHandleCreated OrElse String.IsNullOrEmpty(lblWrkBk_0.Text) Then Return

            EZQ_Common.XLRouter_lblWrkBk_0_TextChanged_Handler(Me)
        Catch
        End Try
    End Sub
    Private Sub lstWrkSht_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWrkSht.Click
        Try
            If lstWrkSht.Text = "(new worksheet)" Then
                Me.txtWrkSht.Text = "(new worksheet)"
            Else
                Me.txtWrkSht.Text = lstWrkSht.Text
            End If
            btnOK.Enabled = True
        Catch

        End Try
    End Sub

    Private Sub lstWrkBk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWrkBk.Click
        Try
            Me.lblWrkBk_0.Text = lstWrkBk.Text

            ' Choosing a workbook leaves OK disabled until a sheet name exists.
            If String.IsNullOrEmpty(Me.txtWrkSht.Text) Then
                Me.btnOK.Enabled = False
            End If
            Me.btnClear.Enabled = True
        Catch
        End Try
    End Sub
    Private Sub lstWrkBk_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWrkBk.DoubleClick
        ' A double-click runs the single-click logic.
        lstWrkBk_Click(sender, e)
    End Sub
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Try
            lblWrkBk_0.Text = String.Empty
            txtWrkSht.Text = String.Empty
            btnOK.Enabled = False
            btnClear.Enabled = False

        Catch
        End Try
    End Sub

    Private Sub txtWrkSht_TextChanged(sender As Object, e As EventArgs) Handles txtWrkSht.TextChanged
        Try
            If Not Me.txtWrkSht.IsHandleCreated OrElse String.IsNullOrEmpty(txtWrkSht.Text) Then Return

            Dim s As String = txtWrkSht.Text
            Dim iCaret As Integer = txtWrkSht.SelectionStart
            ' Removes the characters Excel forbids in sheet names (: / \ ? * [ ]) so the typed
            ' name stays valid.
            s = Replace(s, ":", "")
            s = Replace(s, "/", "")
            s = Replace(s, "\", "")
            s = Replace(s, "?", "")
            s = Replace(s, "*", "")
            s = Replace(s, "[", "")
            s = Replace(s, "]", "")
            Dim iRemoved As Integer = txtWrkSht.Text.Length - s.Length
            ' Setting Text raises this event again, but the second pass finds nothing to remove
            ' and stops.
            txtWrkSht.Text = s
            ' Setting Text moves the caret, so it goes back left by the removed count; "Q1/Q2"
            ' with the caret at 5 becomes "Q1Q2" with the caret at 4.
            If iRemoved > 0 Then txtWrkSht.SelectionStart = Math.Max(0, iCaret - iRemoved)
        Catch
        End Try
    End Sub

#End Region

End Class
