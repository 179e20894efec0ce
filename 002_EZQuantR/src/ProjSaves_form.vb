Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Partial Public Class ProjSaves_form

#Region "Spreadsheet and Grid Action Handlers"

#Region "Cell_Click Events"

  Private Sub spdProjSaves_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdProjSaves.CellClick
    Try
      Call spdProjSaves_CellClick_Action(btnDel, spdProjSaves.ActiveSheet, e.Row)
    Catch 
    End Try
  End Sub

  Private Sub spdProjSaves_CellClick_Action(ByRef btn_Delete As Button, _
      ByVal spd_Sheet As SheetView, ByRef Row As Integer)
    Dim bEnable As Boolean
    Try
      With spd_Sheet
        With .Cells(Row, .ColumnCount - 1)
          Dim IsDeleted As Integer = CInt(.Value)
          ' Marking flips the sign of the last column, so 3 becomes -3 and a second click restores
          ' 3. An empty cell converts to 0 and stays 0.
          .Value = -Val(Convert.ToString(.Value))
          IsDeleted = CInt(.Value)
          Call InvertCellColors(spdProjSaves, Row)
        End With
        'enable the del button if current selection has at least one marked row
        Dim iRow As Integer
        For iRow = 1 To .RowCount - 1
          ' Zero or negative means marked; row 0 is never checked.
          bEnable = (Val(Convert.ToString(.Cells(iRow, .ColumnCount - 1).Value)) <= 0)
          If bEnable Then
            Exit For
          End If
        Next iRow
        ' With no rows past row 0 the loop doesn't run and Del stays disabled.
        btn_Delete.Enabled = bEnable
      End With
    Catch ex As System.Exception
      Call Display_Error(ex.Message, Err.Number, "spdProjSaves_CellClick_Action")
    End Try
  End Sub

#End Region


  Private Sub ProjSaves_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Runs on every close, whether from OK or Cancel.
    Call EnablePredecessorForm()
  End Sub


  Private Sub ProjSaves_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      Dim tc As TabControl = EZQforms.RegressForm.TabControl
      Call CenterInMDI(Me)
    Catch
      Try
        Call CenterInMDI(Me)
      Catch
      End Try
    End Try
  End Sub

#Region "Leave_Cell Handlers"

  Private Sub spdProjSaves_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdProjSaves.LeaveCell
    Try
      ' Keeps the active cell off row 0, which no loop in this form treats as a data set.
      If e.NewRow = 0 Then e.NewRow = 1
    Catch
    End Try
  End Sub

#End Region


  Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
    'delete marked rows and reset delete button back to disabled after delete
    Try
      With spdProjSaves.ActiveSheet
        Dim fgC As Integer
        fgC = .ColumnCount - 1
        Dim iRowCount As Integer = .RowCount - 1
        ' Deleting bottom-up keeps the indexes of rows not yet visited unchanged.
        For iRow As Integer = iRowCount To 1 Step -1
          Dim IsDeleted As Integer = CInt(.Cells(iRow, fgC).Value)
          'need to remove first so checking can be done
          'UPGRADE_WARNING: Couldn't resolve default property of object Cell.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
          If CType(.Cells(iRow, fgC).Value, Integer) <= 0 Then
            .RemoveRows(iRow, 1)
          End If
        Next iRow
      End With
      btnDel.Enabled = False
    Catch
    End Try
    spdProjSaves.Focus()
  End Sub

  Private Sub btnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click
      Dim Row As Integer
      With spdProjSaves.ActiveSheet
        Row = .ActiveRowIndex
      End With
      Call spdProjSaves_CellClick_Action(btnDel, spdProjSaves.ActiveSheet, Row)
      ' Restores the active row after the click action.
      spdProjSaves.ActiveSheet.ActiveRowIndex = Row
      spdProjSaves.Focus()
  End Sub

  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    Try
      Dim iRow As Integer
      Dim OldRow As Integer
      With spdProjSaves.ActiveSheet
        For iRow = 1 To .RowCount - 1
          ' Abs turns the stored index back into the row's original position in dGrafProjSav, so a
          ' row still marked because Del was never pressed is kept too. Rows are only removed
          ' here, never reordered, so copying upward in row order reads each source before it is
          ' overwritten.
          OldRow = System.Math.Abs(Val(Convert.ToString(.Cells(iRow, .ColumnCount - 1).Value)))
          'UPGRADE_WARNING: Lower bound of array dGrafProjSav was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E0FC-4099-A732-4C54D4CD9C13"'
          For iCol As Integer = 0 To UBound(dGrafProjSav, 1)
            'UPGRADE_WARNING: Lower bound of array dGrafProjSav was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E0FC-4099-A732-4C54D4CD9C13"'
            dGrafProjSav(iCol, iRow) = dGrafProjSav(iCol, OldRow)
          Next iCol
        Next iRow

        'resize grid if necessary
        'UPGRADE_WARNING: Lower bound of array dGrafProjSav was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E0FC-4099-A732-4C54D4CD9C13"'
        If .RowCount - 1 <> UBound(dGrafProjSav, 2) Then
          'UPGRADE_WARNING: Lower bound of array dGrafProjSav was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E0FC-4099-A732-4C54D4CD9C13"'
          ReDim Preserve dGrafProjSav(UBound(dGrafProjSav, 1), .RowCount - 1)
        End If
        ' Only row 0 left means no saved data sets remain.
        If .RowCount - 1 = 0 Then
          'Respond to having no saved data sets available to preview or graph
          EZQforms.RegressForm.btnViewSaves.Enabled = False
          EZQforms.RegressForm.btnGraph_Proj.Enabled = False
        End If
      End With
      Me.Close()
    Catch ex As System.Exception
      Call Display_Error(ex.Message, Err.Number, "btnOk_Click")
    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    'exit without applying changes
    Try
      ' dGrafProjSav is changed only by OK, so closing here keeps all stored data.
      Me.Close()
    Catch
    End Try
  End Sub

  Private Sub InvertCellColors(ByRef spd As FarPoint.Win.Spread.FpSpread, _
                  ByVal Row As Integer)
    With spd.ActiveSheet.Cells(Row, 0, Row, spd.ActiveSheet.ColumnCount - 1)
      ' Swapping twice restores the original colors, so unmarking undoes the marking.
      Dim hvFore As Integer = System.Drawing.ColorTranslator.ToOle(.ForeColor)
      .ForeColor = .BackColor
      .BackColor = System.Drawing.ColorTranslator.FromOle(hvFore)
    End With
  End Sub


#End Region

End Class
