''' <summary>
''' Lets the user review saved projections in a spread grid, mark rows for deletion, remove them,
''' and write the surviving order back into dGrafProjSav. The last column of each data row holds a
''' step number whose sign is the mark: clicking a row or pressing Select negates it and swaps the
''' row's colors, and Delete removes every row whose value is zero or negative. Row 0 is skipped by
''' every loop and cannot be entered. OK copies each remaining row's saved column into its new
''' position and trims the array, and closing re-enables the predecessor form.
''' </summary>
Public Class ProjSaves_form

    Private Sub spdProjSaves_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdProjSaves.CellClick

        Try
            ' Errors from the toggle are swallowed here, so a stray click never raises a message.
            spdProjSaves_CellClick_Action(btnDel, spdProjSaves.ActiveSheet, e.Row)
        Catch

        End Try

    End Sub
    Private Sub spdProjSaves_CellClick_Action(ByRef btn_Delete As System.Windows.Forms.Button, _
                                              ByVal spd_Sheet As FarPoint.Win.Spread.SheetView, _
                                              ByRef Row As Integer)
        Try
            With spd_Sheet
                With .Cells(Row, .ColumnCount - 1)
                    Dim step_num As Integer = CInt(.Value)
                    ' Negating toggles the mark, so a step of 3 becomes -3 and a second click
                    ' restores 3.
                    .Value = -Val(Convert.ToString(.Value))
                    step_num = CInt(.Value)
                    InvertCellColors(spdProjSaves, Row)
                End With
                ' This stops at the first marked row. If none is marked, markRow ends at RowCount and
                ' Delete is disabled.
                Dim markRow As Integer
                For markRow = 1 To .RowCount - 1
                    If Val(Convert.ToString(.Cells(markRow, .ColumnCount - 1).Value)) <= 0 Then
                        Exit For
                    End If
                Next
                ' True only when the loop exited early on a marked row.
                btn_Delete.Enabled = (markRow <= .RowCount - 1)
            End With
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "spdProjSaves_CellClick_Action")
        End Try
    End Sub
    Private Sub ProjSaves_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EnablePredecessorForm()
    End Sub

    Private Sub ProjSaves_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With EZQforms.ImpCrvForm.TabControl
                ' CenterInMDI is repeated in the Catch, so the form is still centered if reading
                ' ImpCrvForm's TabControl fails.
                CenterInMDI(Me)
            End With
        Catch
            Try
                CenterInMDI(Me)
            Catch
            End Try
        End Try
    End Sub
    Private Sub spdProjSaves_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdProjSaves.LeaveCell

        Try
            ' Keeps the cursor off row 0, which none of the handlers treat as a data row.
            If (e.NewRow = 0) Then
                e.NewRow = 1
            End If
        Catch

        End Try
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            With spdProjSaves.ActiveSheet
                Dim i As Integer
                Dim ColStep As Integer = .ColumnCount - 1
                ' Walks bottom-up so that removing a row does not shift rows still waiting to be
                ' checked.
                For i = .RowCount - 1 To 1 Step -1
                    Dim StepNum As Integer = CInt(.Cells(i, ColStep).Value)
                    If CInt(.Cells(i, ColStep).Value) <= 0 Then
                        .RemoveRows(i, 1)
                    End If
                Next
            End With
            btnDel.Enabled = False
        Catch

        End Try
        spdProjSaves.Focus()

    End Sub

    Private Sub btnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click

        With spdProjSaves.ActiveSheet
            ' Uses the active row because there is no click event row to pass.
            spdProjSaves_CellClick_Action(btnDel, spdProjSaves.ActiveSheet, .ActiveRowIndex)
        End With
        'special code is used here since CellClick event does not pick up keyboard selection
        spdProjSaves.Focus()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            Dim i, j, k As Integer
            With spdProjSaves.ActiveSheet
                For i = 1 To .RowCount - 1
                    ' Abs lets marked but undeleted rows keep their place. Step j is 1-based and
                    ' names the dGrafProjSav column the row came from, so that column moves to i -
                    ' 1. For example, after step 1 is deleted, rows holding 2 and 3 copy columns 1
                    ' and 2 into 0 and 1.
                    j = CInt(Math.Abs(Val(Convert.ToString(.Cells(i, .ColumnCount - 1).Value))))
                    j -= 1
                    For k = 0 To dGrafProjSav.GetUpperBound(0)
                        dGrafProjSav(k, i - 1) = dGrafProjSav(k, j)
                    Next k
                Next i
                ' The new upper bound is the data row count minus one. RowCount 3 gives 1, which
                ' trims the example above to two columns.
                j = .RowCount - 2
                If j <> dGrafProjSav.GetUpperBound(1) Then
                    ReDim Preserve dGrafProjSav(dGrafProjSav.GetUpperBound(0), j)
                End If
                ' With only row 0 left there are no saves to view or graph, so the main form's
                ' buttons for them are turned off.
                If .RowCount - 1 = 0 Then
                    EZQforms.ImpCrvForm.btnViewSaves.Enabled = False
                    EZQforms.ImpCrvForm.btnGraph_Proj.Enabled = False
                End If
            End With
            Me.Close()
        Catch ex As Exception
            Display_Error(ex.Message, Err.Number, "btnOk_Click")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try
            Me.Close()
        Catch

        End Try

    End Sub
    Private Sub InvertCellColors(ByRef spd As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer)

        Dim c As FarPoint.Win.Spread.Cell

        With spd.ActiveSheet
            ' The range covers every column of the clicked row, so the whole row changes color
            ' together.
            c = .Cells(Row, 0, Row, .ColumnCount - 1)
            ' Holding the fore color as an OLE value keeps it while it is overwritten, so the two
            ' colors swap and a second call restores them.
            Dim tmpClr As Integer = ColorTranslator.ToOle(c.ForeColor)
            c.ForeColor = c.BackColor
            c.BackColor = ColorTranslator.FromOle(tmpClr)
        End With

    End Sub


End Class
