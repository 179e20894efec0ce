' Runs a child dialog of the main MDI window where the user picks an Excel workbook and worksheet
' as the target for exporting the spread. Picking a workbook in lstWrkBk copies its name into
' lblWrkBk_0, whose TextChanged event hands the form to XLRouter_lblWrkBk_0_TextChanged_Handler.
' Picking a sheet in lstWrkSht or typing one in txtWrkSht enables OK. OK checks the trimmed
' workbook and sheet names, then closes the form and starts the export. Every handler swallows its
' exceptions.
Option Explicit On

Public Class XLRouter_form
    Inherits System.Windows.Forms.Form

    Public sDfltWSname As String


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set parent form to the application's main form
        Me.MdiParent = EZQforms.Main

    End Sub

    Private Sub XLRouter_form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try

            CenterInMDI(Me)

        Catch
        End Try
    End Sub


    Private Sub XLRouter_form_FormClosed(sender As Object, e As FormClosedEventArgs) _
       Handles MyBase.FormClosed
        Try
            ' Runs on every close, whether through OK, Cancel or the window frame.
            EnablePredecessorForm()
        Catch
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            Close()
        Catch
        End Try
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try

            XLRouter_cmdBrowse_Click_Handler(Me)

        Catch
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' Both names are trimmed before checking. A failed check leaves the form open so the
            ' user can correct them.
            Dim success As Boolean =
                GetXLBookAndSheetNames_OK(lblWrkBk_0.Text.Trim, Me.txtWrkSht.Text.Trim)

            If success Then
                ' The form is closed before the export starts, so it is gone by the time
                ' Call_Prt_SpreadToXL runs.
                Me.Close()
                Print.Call_Prt_SpreadToXL()
            End If

        Catch
        End Try
    End Sub

    Friend Sub lblWrkBk_0_TextChanged(sender As Object, e As EventArgs) _
             Handles lblWrkBk_0.TextChanged
        Try
            ' The handle check skips the event raised while the designer first sets the text. The
            ' empty check skips the event raised when btnClear empties the label.
            If Not lblWrkBk_0.IsHandleCreated Then Exit Sub
            If String.IsNullOrEmpty(lblWrkBk_0.Text) Then Exit Sub


            XLRouter_lblWrkBk_0_TextChanged_Handler(Me)

        Catch
        End Try
    End Sub

    Private Sub lstWrkSht_Click(sender As Object, e As EventArgs) _
       Handles lstWrkSht.Click

        Try
            If Me.lstWrkSht.Text = "(new worksheet)" Then
                Me.txtWrkSht.Text = "(new worksheet)"
            Else
                Me.txtWrkSht.Text = Me.lstWrkSht.Text
            End If

            ' Choosing any list entry, including "(new worksheet)", makes the selection complete
            ' enough for OK.
            Me.btnOK.Enabled = True
        Catch

        End Try

    End Sub

    Private Sub lstWrkBk_Click(sender As Object, e As EventArgs) _
        Handles lstWrkBk.Click
        Try
            lblWrkBk_0.Text = lstWrkBk.Text
            ' OK is disabled only when no sheet name has been chosen yet; an existing sheet name
            ' keeps OK as it was.
            If String.IsNullOrEmpty(Me.txtWrkSht.Text) Then _
              Me.btnOK.Enabled = False
            Me.btnClear.Enabled = True

        Catch

        End Try

    End Sub

    Private Sub lstWrkBk_DoubleClick(sender As Object, e As EventArgs) _
        Handles lstWrkBk.DoubleClick

        ' A double-click repeats the single-click selection.
        lstWrkBk_Click(sender, e)

    End Sub


    Private Sub btnClear_Click(sender As Object, e As EventArgs) _
        Handles btnClear.Click
        Try
            lblWrkBk_0.Text = String.Empty
            Me.txtWrkSht.Text = String.Empty
            Me.btnOK.Enabled = False
            Me.btnClear.Enabled = False
        Catch

        End Try

    End Sub

    Private Sub txtWrkSht_TextChanged(sender As Object, e As EventArgs) Handles txtWrkSht.TextChanged
        Try
            If Not Me.txtWrkSht.IsHandleCreated Then
                Exit Sub
            End If

            If String.IsNullOrEmpty(Me.txtWrkSht.Text) Then
                Exit Sub
            End If

            Dim sWrkShtName As String = txtWrkSht.Text
            Dim iCaret As Integer = Me.txtWrkSht.SelectionStart

            ' Removes the characters that Excel does not allow in sheet names. For example,
            ' "Q1/Q2" with the caret at 5 becomes "Q1Q2", 1 character is removed, and the caret
            ' moves to 4.
            sWrkShtName = Replace(sWrkShtName, ":", "")
            sWrkShtName = Replace(sWrkShtName, "/", "")
            sWrkShtName = Replace(sWrkShtName, "\", "")
            sWrkShtName = Replace(sWrkShtName, "?", "")
            sWrkShtName = Replace(sWrkShtName, "*", "")
            sWrkShtName = Replace(sWrkShtName, "[", "")
            sWrkShtName = Replace(sWrkShtName, "]", "")

            Dim iRemoved As Integer = txtWrkSht.Text.Length - sWrkShtName.Length
            ' Assigning Text raises this event again. That second pass finds nothing to strip, so
            ' iRemoved is 0 and the recursion stops.
            Me.txtWrkSht.Text = sWrkShtName
            If iRemoved > 0 Then
                Me.txtWrkSht.SelectionStart = Math.Max(0, iCaret - iRemoved)
            End If

        Catch
        End Try

    End Sub


End Class
