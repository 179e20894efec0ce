''' <summary>
''' Lets the user pick an import source (Access, Excel, fixed-length text or delimited text), a file
''' path and, for delimited text, a field delimiter, and stores them in the shared ImportFile
''' settings. The constructor fills both combo boxes. Their item order must match the index cases in
''' every handler, because each handler maps a SelectedIndex to a file type or delimiter. OK
''' validates the choices and fills ImportFile before closing. Cancel clears ImportFile. Every
''' close, by any route, runs BuildRandomStart.
''' </summary>
Public Class FileImport_form

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Only OK sets a path, so closing the dialog any other way leaves none.
        ImportFile.Path = String.Empty

        ' Add any initialization after the InitializeComponent() call.
        With cmbFileTypes.Items
            .Clear()
            .Add("Access File")
            .Add("Excel File")
            .Add("Text (ASCII) File, fixed record length")
            .Add("Text (ASCII) File, delimited fields")
        End With

        With cmbDelimiter.Items
            .Clear()
            .Add("Comma")
            .Add("Tab")
            .Add("Semicolon")
            .Add("Space")
            .Add("Other")
        End With

        ' Index 1 makes Excel the default. Changing it from the cleared -1 raises
        ' SelectedIndexChanged, which sets the label text and hides the delimiter panel.
        cmbFileTypes.SelectedIndex = 1
        ' Index 0 (Comma) raises the delimiter handler, which hides the custom delimiter text box.
        cmbDelimiter.SelectedIndex = 0
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fileType As String = cmbFileTypes.Text.ToLower
        Try
            With EZQforms.Main.dlgCommonDialogOpen
                ' FileName is cleared first, so a cancelled dialog puts an empty name into
                ' txtFileName.
                .FileName = String.Empty
                ' The filter and title follow the combo position, not its text. Index 3 and any
                ' other value fall to the delimited-text case.
                Select Case cmbFileTypes.SelectedIndex
                    Case 0 'Access
                        .Filter = "Access Files (*.ACCDB;*.MDB)|*.ACCDB;*.MDB|" & "All Files (*.*)|*.*"
                        .Title = "Read Data from an Access File"
                    Case 1 'Excel
                        .Filter = "Excel Files (*.XLSX; *.XLSM;*.XLS)|*.XLSX;*.XLSM;*.XLS|" & "All Files (*.*)|*.*"
                        .Title = "Read Data from an Excel File"
                    Case 2 'Fixed Record Length Text
                        .Filter = "Text Files (*.TXT; *.DAT; *.PRN)|*.TXT;*.DAT;*.PRN|" & "All Files (*.*)|*.*"
                        .Title = "Read Data from a Fixed Record Length Text (ASCII) File"
                    Case Else 'Delimited fields text
                        .Filter = "Text Files (*.TXT; *.DAT; *.CSV)|*.TXT;*.DAT;*.CSV|" & "All Files (*.*)|*.*"
                        .Title = "Read Data from a Delimited Field Text (ASCII) File"
                End Select
                .FilterIndex = 1
                .ShowReadOnly = False
                .ShowDialog()
                Dim lResult As Boolean = True
                txtFileName.Text = .FileName
            End With 'End dialog
        Catch ex As Exception
            ' Any dialog failure is reported through Display_Error and leaves the form open.
            Display_Error(ex.Message, Err.Number, "btnBrowse_Click")
        End Try

    End Sub

    Private Sub cmbFileTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFileTypes.SelectedIndexChanged
        Dim sText As String = "Full Path and Name of Data File (i.e. C:\Data\File1."
        ' Only the delimited-text choice shows the delimiter panel. The other choices just change
        ' the example extension in the label.
        Select Case cmbFileTypes.SelectedIndex
            Case 0 'Access
                lblFileName.Text = sText & "accdb)"
                pnlDelimiter.Visible = False
            Case 1 'Excel
                lblFileName.Text = sText & "xlsx)"
                pnlDelimiter.Visible = False
            Case 2 'Fixed Record Length Text
                lblFileName.Text = sText & "txt)"
                pnlDelimiter.Visible = False
            Case Else 'Delimited fields text
                lblFileName.Text = sText & "csv)"
                pnlDelimiter.Visible = True
        End Select

    End Sub

    Private Sub FileImport_form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on OK, on Cancel and when the window is closed directly.
        BuildRandomStart()
    End Sub

    Private Sub FileImport_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CenterInMDI(Me)
        ' The Selection_Amounts form is closed if it is open, so it cannot stay open alongside
        ' this import step.
        CloseForm_IfItExists(EZQforms.Selection_Amounts)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        txtFileName.Text = txtFileName.Text.Trim
        ' An empty name or a blank custom delimiter returns silently, and the form stays open for
        ' correction.
        If String.IsNullOrEmpty(txtFileName.Text) Then Exit Sub
        If cmbDelimiter.SelectedIndex = 4 And String.IsNullOrEmpty(txtDelimiter.Text.Trim) Then Exit Sub

        If Not IO.File.Exists(txtFileName.Text) Then
            ' A missing file only shows a message. ImportFile is left untouched.
            Display_Dialog("File:  " & txtFileName.Text & Environment.NewLine & vbLf & "does not exist", " ", "/O")
        Else
            Me.Cursor = Cursors.WaitCursor
            With ImportFile
                .Path = txtFileName.Text
                Select Case cmbFileTypes.SelectedIndex
                    Case 0 'Access
                        .Type = ImportType.Access
                    Case 1 'Excel
                        .Type = ImportType.Excel
                    Case 2 'Fixed Record Length Text
                        .Type = ImportType.Text_Fixed
                    Case Else 'Delimited Field Text
                        .Type = ImportType.Text_Delimited
                        Select Case cmbDelimiter.SelectedIndex
                            Case 0 'comma
                                .TextFieldDelimiter = ","
                            Case 1 'tab
                                .TextFieldDelimiter = vbTab
                            Case 2 'semicolon
                                .TextFieldDelimiter = ";"
                            Case 3 'space
                                .TextFieldDelimiter = " "
                            ' The custom text is used as typed, without trimming. For example,
                            ' entering "|" sets the delimiter to "|".
                            Case 4
                                .TextFieldDelimiter = txtDelimiter.Text
                        End Select

                End Select
            End With
            ' Text imports close only when bTextRecordLengthsOK returns True. Otherwise the cursor
            ' is restored and the form stays open.
            If ImportFile.Type = ImportType.Text_Fixed Or ImportFile.Type = ImportType.Text_Delimited Then
                If bTextRecordLengthsOK() Then Me.Close() Else Me.Cursor = Cursors.Default 'Need to check the max record length against the  Form_SampleSelector spWidths property
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Type is reset to 0 along with the empty Path, so no earlier choice survives a cancel.
        ImportFile.Path = String.Empty
        ImportFile.Type = 0
        Me.Close()
    End Sub

    Private Sub cmbDelimiter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDelimiter.SelectedIndexChanged
        Select Case cmbDelimiter.SelectedIndex
            ' The text box shows only for index 4, "Other".
            Case 0 To 3
                txtDelimiter.Visible = False
            Case Else
                txtDelimiter.Visible = True
        End Select
    End Sub
End Class
