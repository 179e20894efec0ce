''' <summary>
''' Lets the user build a list of distinct files through the main form's shared open dialog, adding
''' each accepted name to both the list box and the plan combo box so the two stay in step. OK
''' copies the list, in order, into sEZQFile and the combo text into Samp_Inf.sPlanFile before
''' closing, while Cancel leaves sEZQFile with one empty entry. OK is enabled only while the list
''' holds a file, and Remove only while an item is selected.
''' </summary>
Public Class MultipleFiles_form
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        btn_OK.Enabled = False
        btn_RemoveFile.Enabled = False
    End Sub
    Private Sub btn_AddFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddFile.Click
        Dim sTitle As String
        Dim sFilter As String
        Try
            sTitle = "Open"
            sFilter = "Smp"
            ' When bGet_EZQFile returns False nothing is added; otherwise the chosen name is read
            ' back from the main form's open dialog.
            If Not bGet_EZQFile(sTitle, sFilter) Then Exit Sub
            With EZQforms.Main.dlgCommonDialogOpen
                If Not bIsEzqFile(.FileName) Then
                    Exit Sub
                End If
                ' A name already listed is ignored, so each file appears once in both lists.
                For Each MyListItem As Object In lst_FileNames.Items
                    If MyListItem = EZQforms.Main.dlgCommonDialogOpen.FileName Then
                        Exit Sub
                    End If
                Next
                lst_FileNames.Items.Add(EZQforms.Main.dlgCommonDialogOpen.FileName)
                cmbPlan.Items.Add(EZQforms.Main.dlgCommonDialogOpen.FileName)
                btn_OK.Enabled = True
                btn_RemoveFile.Enabled = (lst_FileNames.SelectedIndex >= 0)
            End With
        Catch ex As Exception
            With Err()
                Display_Error(ex.Message, .Number, "btn_AddFile_Click")
            End With
        End Try
    End Sub

    Private Sub MultipleFiles_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterInMDI(Me)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim iIndx As Integer = -1
        ' OK is enabled only while the list has at least one item, so the upper bound here is
        ' never -1.
        ReDim sEZQFile(lst_FileNames.Items.Count - 1)
        sEZQFile(0) = String.Empty
        For Each myFileName As Object In lst_FileNames.Items
            iIndx += 1
            sEZQFile(iIndx) = CStr(myFileName)
        Next
        Samp_Inf.sPlanFile = cmbPlan.Text
        Me.Close()
    End Sub

    Private Sub btn_RemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveFile.Click
        With lst_FileNames
            If .SelectedIndex < 0 Then Exit Sub
            ' The combo is updated first, while SelectedIndex still points at the item being
            ' removed.
            cmbPlan.Items.Remove(.Items(.SelectedIndex))
            .Items.Remove(.Items(.SelectedIndex))
            btn_OK.Enabled = (.Items.Count > 0)
        End With
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ReDim sEZQFile(0)
        sEZQFile(0) = String.Empty
        Me.Close()
    End Sub

    Private Sub lst_FileNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_FileNames.SelectedIndexChanged
        btn_RemoveFile.Enabled = (lst_FileNames.SelectedIndex >= 0)
    End Sub

    Private Sub cmbPlan_TextChanged(sender As Object, e As EventArgs) Handles cmbPlan.TextChanged
        ' Only a listed file can be the plan source; typed text is cleared.
        If cmbPlan.Items.IndexOf(cmbPlan.Text) < 0 Then cmbPlan.Text = String.Empty
    End Sub
End Class
