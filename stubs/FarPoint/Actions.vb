' Stand-in for the FarPoint Spread grid's keyboard maps, undo/redo and event arguments (FarPoint.Win.Spread,
' FarPoint.Win.Spread.UndoRedo): keystrokes map to named grid actions that FpSpread performs; the UndoManager runs
' undoable actions (the programs' own UndoAction subclasses and the grid's cell edits) and undoes/redoes them.

Imports System.Collections.Generic
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Keystrokes become text keys ("K" code "+" modifiers, or "C" and the typed character), and
    ''' InputMap looks each one up locally, then through its Parent chain. CellEditAction copies
    ''' each cell before and after it sets it. Finish hands the action to UndoManager.Record, which
    ''' stacks it without performing it. UndoManager keeps an undo stack and a redo stack, and any
    ''' newly recorded or performed action empties the redo stack. Undo and Redo first end the
    ''' grid's current edit, then move the action between the stacks when it reports success, and
    ''' then repaint the owner.
    ''' </summary>
    Public Enum InputMapMode
        WhenFocused
        WhenAncestorOfFocused
    End Enum

    ''' <summary>A key with its modifiers, or a typed character.</summary>
    Public Class Keystroke
        Friend ReadOnly KeyText As String
        Public Sub New(keyCode As Keys, modifiers As Keys)
            KeyText = "K" & CInt(keyCode And Keys.KeyCode).ToString() & "+" & CInt(modifiers And Keys.Modifiers).ToString()
        End Sub
        Public Sub New(keyChar As Char)
            KeyText = "C" & keyChar
        End Sub
    End Class

    ''' <summary>A named grid action (see SpreadActions).</summary>
    Public Class SpreadAction
        Friend ReadOnly Name As String
        Friend Sub New(name As String)
            Me.Name = name
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public NotInheritable Class SpreadActions
        Private Sub New()
        End Sub
        Public Shared ReadOnly MoveToNextColumnWrap As New SpreadAction("MoveToNextColumnWrap")
        Public Shared ReadOnly MoveToPreviousColumnWrap As New SpreadAction("MoveToPreviousColumnWrap")
        Public Shared ReadOnly MoveToPreviousRow As New SpreadAction("MoveToPreviousRow")
        Public Shared ReadOnly MoveToNextRow As New SpreadAction("MoveToNextRow")
        Public Shared ReadOnly MoveToPreviousColumnVisual As New SpreadAction("MoveToPreviousColumnVisual")
        Public Shared ReadOnly MoveToNextColumnVisual As New SpreadAction("MoveToNextColumnVisual")
        Public Shared ReadOnly ExtendToPreviousRow As New SpreadAction("ExtendToPreviousRow")
        Public Shared ReadOnly ExtendToNextRow As New SpreadAction("ExtendToNextRow")
        Public Shared ReadOnly ExtendToPreviousColumnVisual As New SpreadAction("ExtendToPreviousColumnVisual")
        Public Shared ReadOnly ExtendToNextColumnVisual As New SpreadAction("ExtendToNextColumnVisual")
        Public Shared ReadOnly MoveToPreviousPageOfRows As New SpreadAction("MoveToPreviousPageOfRows")
        Public Shared ReadOnly MoveToNextPageOfRows As New SpreadAction("MoveToNextPageOfRows")
        Public Shared ReadOnly MoveToPreviousPageOfColumns As New SpreadAction("MoveToPreviousPageOfColumns")
        Public Shared ReadOnly MoveToNextPageOfColumns As New SpreadAction("MoveToNextPageOfColumns")
        Public Shared ReadOnly ExtendToPreviousPageOfRows As New SpreadAction("ExtendToPreviousPageOfRows")
        Public Shared ReadOnly ExtendToNextPageOfRows As New SpreadAction("ExtendToNextPageOfRows")
        Public Shared ReadOnly ExtendToPreviousPageOfColumns As New SpreadAction("ExtendToPreviousPageOfColumns")
        Public Shared ReadOnly ExtendToNextPageOfColumns As New SpreadAction("ExtendToNextPageOfColumns")
        Public Shared ReadOnly MoveToFirstColumn As New SpreadAction("MoveToFirstColumn")
        Public Shared ReadOnly MoveToLastColumn As New SpreadAction("MoveToLastColumn")
        Public Shared ReadOnly MoveToFirstCell As New SpreadAction("MoveToFirstCell")
        Public Shared ReadOnly MoveToLastCell As New SpreadAction("MoveToLastCell")
        Public Shared ReadOnly ExtendToFirstColumn As New SpreadAction("ExtendToFirstColumn")
        Public Shared ReadOnly ExtendToLastColumn As New SpreadAction("ExtendToLastColumn")
        Public Shared ReadOnly ExtendToFirstCell As New SpreadAction("ExtendToFirstCell")
        Public Shared ReadOnly ExtendToLastCell As New SpreadAction("ExtendToLastCell")
        Public Shared ReadOnly SelectRow As New SpreadAction("SelectRow")
        Public Shared ReadOnly SelectColumn As New SpreadAction("SelectColumn")
        Public Shared ReadOnly SelectSheet As New SpreadAction("SelectSheet")
        Public Shared ReadOnly ClearSelectedCellsData As New SpreadAction("ClearSelectedCellsData")
        Public Shared ReadOnly ClearCell As New SpreadAction("ClearCell")
        Public Shared ReadOnly ClipboardCutDataOnly As New SpreadAction("ClipboardCutDataOnly")
        Public Shared ReadOnly ClipboardCut As New SpreadAction("ClipboardCut")
        Public Shared ReadOnly ClipboardPasteValues As New SpreadAction("ClipboardPasteValues")
        Public Shared ReadOnly ClipboardPasteAll As New SpreadAction("ClipboardPasteAll")
        Public Shared ReadOnly ClipboardCopyAsString As New SpreadAction("ClipboardCopyAsString")
        Public Shared ReadOnly ClipboardCopyValues As New SpreadAction("ClipboardCopyValues")
        Public Shared ReadOnly ClipboardCopy As New SpreadAction("ClipboardCopy")
        Public Shared ReadOnly ShowSubEditor As New SpreadAction("ShowSubEditor")
        Public Shared ReadOnly ComboShowList As New SpreadAction("ComboShowList")
        Public Shared ReadOnly StartEditing As New SpreadAction("StartEditing")
        Public Shared ReadOnly StartEditingFormula As New SpreadAction("StartEditingFormula")
        Public Shared ReadOnly StopEditing As New SpreadAction("StopEditing")
        Public Shared ReadOnly CancelEditing As New SpreadAction("CancelEditing")
        Public Shared ReadOnly Undo As New SpreadAction("Undo")
        Public Shared ReadOnly Redo As New SpreadAction("Redo")
        Public Shared ReadOnly DateTimeNow As New SpreadAction("DateTimeNow")
    End Class

    ''' <summary>Keystrokes to actions; a keystroke not found here is looked up in Parent.</summary>
    Public Class InputMap
        Private ReadOnly mMap As New Dictionary(Of String, Object)
        Public Property Parent As InputMap

        Public Sub Put(k As Keystroke, actionKey As Object)
            If k Is Nothing Then Return
            If actionKey Is Nothing Then mMap.Remove(k.KeyText) Else mMap(k.KeyText) = actionKey
        End Sub

        Friend Function [Get](k As Keystroke) As Object
            Dim a As Object = Nothing
            If mMap.TryGetValue(k.KeyText, a) Then Return a
            If Parent IsNot Nothing Then Return Parent.Get(k)
            Return Nothing
        End Function
    End Class

    ''' <summary>What undoable actions see as their sender: the grid's view of its active sheet.</summary>
    Public Class SpreadView
        Friend ReadOnly Owner As FpSpread
        Friend Sub New(owner As FpSpread)
            Me.Owner = owner
        End Sub
        Public Function GetSheetView() As SheetView
            Return Owner.ActiveSheet
        End Function
    End Class

    ' ---------------- event arguments ----------------
    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    ''' <summary>A click on a cell; ColumnHeader/RowHeader tell a click on a header cell.</summary>
    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property RowHeader As Boolean
        ''' <summary>
        ''' The stub carries only the cell and the header flags: there is no mouse Button, no X/Y
        ''' position and no Cancel, unlike the library's click arguments, which do carry them.
        ''' </summary>
        Friend Sub New(row As Integer, column As Integer, Optional colHeader As Boolean = False, Optional rowHeader As Boolean = False)
            Me.Row = row : Me.Column = column : ColumnHeader = colHeader : Me.RowHeader = rowHeader
        End Sub
    End Class

    ''' <summary>The active cell is leaving Row/Column for NewRow/NewColumn; a handler may change the target.</summary>
    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Friend ReadOnly Row As Integer
        Friend ReadOnly Column As Integer
        Public Property NewRow As Integer
        Public Property NewColumn As Integer
        ''' <summary>
        ''' There is no Cancel property here, unlike the library's LeaveCell arguments, where a
        ''' handler can set Cancel to keep the active cell in place; here the only way to steer the
        ''' move is through NewRow/NewColumn.
        ''' </summary>
        Friend Sub New(row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class SelectionChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class SubEditorOpeningEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class PrintPreviewShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property PreviewDialog As PrintPreviewDialog
        Friend Sub New(dlg As PrintPreviewDialog)
            PreviewDialog = dlg
        End Sub
    End Class

    ''' <summary>An undoable edit of cell values made through the grid (typing, clearing, cutting, pasting).</summary>
    Friend Class CellEditAction
        Inherits UndoRedo.UndoAction
        Private ReadOnly mSheet As SheetView
        Private ReadOnly mCells As New List(Of Tuple(Of Integer, Integer, CellData, CellData))
        Friend ReadOnly Changed As New List(Of Point)

        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub

        ''' <summary>Sets a cell from text (parsed by its cell type; "=..." is a formula) or clears it; False when the text is rejected.</summary>
        Friend Function SetCell(r As Integer, c As Integer, text As String, clear As Boolean) As Boolean
            Dim before As CellData = mSheet.mData.Peek(r, c)
            Dim oldCopy As CellData = If(before Is Nothing, Nothing, before.Copy())
            If clear Then
                If before Is Nothing OrElse (before.Value Is Nothing AndAlso before.Formula Is Nothing) Then Return True
                mSheet.mData.SetValue(r, c, Nothing)
            ElseIf text IsNot Nothing AndAlso text.StartsWith("=") AndAlso text.Length > 1 Then
                mSheet.Cells(r, c).Formula = text.Substring(1)
            ElseIf Not mSheet.mData.SetText(r, c, text) Then
                Return False
            End If
            Dim after As CellData = mSheet.mData.Peek(r, c)
            mCells.Add(Tuple.Create(r, c, oldCopy, If(after Is Nothing, Nothing, after.Copy())))
            Changed.Add(New Point(c, r))
            Return True
        End Function

        ''' <summary>Hands the edit to the grid's undo list (if anything changed).</summary>
        Friend Sub Finish()
            If mCells.Count = 0 Then Return
            If mSheet.Owner IsNot Nothing Then mSheet.Owner.UndoManager.Record(Me)
        End Sub

        Public Overrides Function PerformUndoAction(sender As Object) As Boolean
            For Each t In mCells
                mSheet.mData.SetData(t.Item1, t.Item2, If(t.Item4 Is Nothing, Nothing, t.Item4.Copy()))
            Next
            mSheet.DataChanged()
            Return True
        End Function

        Protected Overrides Function SaveUndoState() As Boolean
            Return True
        End Function

        Public Overrides Function Undo(sender As Object) As Boolean
            For i As Integer = mCells.Count - 1 To 0 Step -1
                Dim t = mCells(i)
                mSheet.mData.SetData(t.Item1, t.Item2, If(t.Item3 Is Nothing, Nothing, t.Item3.Copy()))
            Next
            mSheet.DataChanged()
            Return True
        End Function
    End Class

End Namespace

Namespace FarPoint.Win.Spread.UndoRedo

    ''' <summary>An action that can be done, undone and redone.</summary>
    Public MustInherit Class UndoAction
        Public MustOverride Function PerformUndoAction(sender As Object) As Boolean
        Protected MustOverride Function SaveUndoState() As Boolean
        Public MustOverride Function Undo(sender As Object) As Boolean
    End Class

    ''' <summary>The grid's undo and redo lists.</summary>
    Public Class UndoManager
        Private ReadOnly mView As SpreadView
        Private ReadOnly mUndo As New Stack(Of UndoAction)
        Private ReadOnly mRedo As New Stack(Of UndoAction)

        Friend Sub New(view As SpreadView)
            mView = view
        End Sub

        Public ReadOnly Property CanUndo As Boolean
            Get
                Return mUndo.Count > 0
            End Get
        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                Return mRedo.Count > 0
            End Get
        End Property

        ''' <summary>Does the action; when it succeeds it goes on the undo list.</summary>
        Public Sub PerformUndoAction(action As UndoAction)
            If action Is Nothing Then Return
            If action.PerformUndoAction(mView) Then
                mUndo.Push(action)
                mRedo.Clear()
            End If
        End Sub

        Friend Sub Record(action As UndoAction)
            mUndo.Push(action)
            mRedo.Clear()
        End Sub

        Public Sub Undo()
            If mUndo.Count = 0 Then Return
            mView.Owner.EndEdit(True)
            Dim a As UndoAction = mUndo.Pop()
            If a.Undo(mView) Then mRedo.Push(a)
            mView.Owner.Invalidate()
        End Sub

        Public Sub Redo()
            If mRedo.Count = 0 Then Return
            mView.Owner.EndEdit(True)
            Dim a As UndoAction = mRedo.Pop()
            If a.PerformUndoAction(mView) Then mUndo.Push(a)
            mView.Owner.Invalidate()
        End Sub

    End Class

End Namespace
