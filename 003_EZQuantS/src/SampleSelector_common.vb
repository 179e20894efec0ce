Imports System.IO

''' <summary>
''' Structures and enums of the amounts sample selector (SampleSelector_Amounts_form) and its
''' import dialog (FileImport_form).
''' </summary>
Module SampleSelector_common

    ''' <summary>
    ''' One universe record: its place in the source (line, table row or range row, 1-based), its
    ''' amount and its cumulative share of the absolute total in hundredths of a percent.
    ''' </summary>
    Friend Structure InRec
        Dim RecID As Long
        Dim Amt As Double
        Dim CumPct As Double
    End Structure

    ''' <summary>
    ''' One imported field. Text: name, start and stop columns (fixed length) or field number
    ''' (delimited). Access: name and its place in the record set. Excel: workbook, sheet, column,
    ''' first and last row, and the range built from them.
    ''' </summary>
    Friend Structure FieldInfo
        Dim sFldName As String
        Dim bBlankChkd As Boolean
        Dim bUsed As Boolean
        Dim iFld As Integer
        Dim iFldAcc As Integer
        Dim Start As Integer
        Dim Stopp As Integer
        Dim Col As Integer
        Dim RowStart As Integer
        Dim RowEnd As Integer
        Dim sWrkBk As String
        Dim sWrkSht As String
        Dim sRange As String
    End Structure

    ''' <summary>
    ''' DataGridView_Univ column number, column width and sort order.
    ''' </summary>
    Friend Structure ColTitle
        Dim Col As Integer
        Dim Width As Integer
        Dim SortOrder As SortOrder
    End Structure

    ''' <summary>
    ''' The Access database opened for import, the table or query definition chosen and the record
    ''' set read from it.
    ''' </summary>
    Friend Structure Access_Struct
        Dim DataBaseEngine As Microsoft.Office.Interop.Access.Dao.DBEngine
        Dim DataBase As Microsoft.Office.Interop.Access.Dao.Database
        Dim Def As Object
        Dim RecordSet As Microsoft.Office.Interop.Access.Dao.Recordset
        Dim RecordSetString As String
    End Structure

    ''' <summary>
    ''' Values of ImportFile.Type (Module1's ImportFileType constants). Binary marks the import
    ''' whose start and stop columns are not typed in: the delimited text file.
    ''' </summary>
    Friend Enum ImportType
        Access = ImportFileTypeAccess
        Excel = ImportFileTypeExcel
        Text_Fixed = ImportFileTypeTextFxd
        Text_Delimited = ImportFileTypeTextVar
        Binary = ImportFileTypeTextVar
    End Enum

    ''' <summary>
    ''' ImportFile.Type as bCheckFields_GetColTitles reads it: the first branch reads the Access
    ''' list boxes and the last the Excel field grid.
    ''' </summary>
    Friend Enum FileTypes
        Excel_worksheet_1 = ImportFileTypeAccess
        Fixed_length_text_file_2 = ImportFileTypeTextFxd
        Delimited_text_file_3 = ImportFileTypeTextVar
        MS_Excel_spreadsheet_5 = ImportFileTypeExcel
    End Enum

    ''' <summary>
    ''' Selector pages reached outside the wizard order.
    ''' </summary>
    Friend Enum TabEnum
        Show_Data = 8
    End Enum

End Module

Module common_functions_SampleSelector

    ''' <summary>
    ''' Returns bytes StartingByte to EndingByte (0-based, inclusive) of text record RecordIndex,
    ''' located through StartByte(). EndingByte -1 returns the whole record without its line end.
    ''' </summary>
    Friend Function ReadBytes(ByVal FS As FileStream, ByVal RecordIndex As Long, ByVal StartingByte As Integer,
                              ByVal EndingByte As Integer) As String
        Dim RecStart As Long = StartByte(RecordIndex)
        Dim RecEnd As Long = FS.Length - 1
        If RecordIndex + 1 <= StartByte.GetUpperBound(0) AndAlso StartByte(RecordIndex + 1) > RecStart Then
            RecEnd = StartByte(RecordIndex + 1) - 2
        End If
        If EndingByte >= 0 Then RecEnd = Math.Min(RecEnd, RecStart + EndingByte)
        RecStart += StartingByte
        If RecEnd < RecStart Then Return String.Empty
        Dim Buffer(CInt(RecEnd - RecStart)) As Byte
        FS.Seek(RecStart, SeekOrigin.Begin)
        Dim n As Integer = FS.Read(Buffer, 0, Buffer.Length)
        Return System.Text.Encoding.Default.GetString(Buffer, 0, n).TrimEnd(ChrW(13), ChrW(10))
    End Function

    ''' <summary>
    ''' Moves the selected items of FromList to the end of ToList, keeping their order.
    ''' </summary>
    Friend Sub MoveSelectionsFromOneListToAnother(ByRef FromList As ListBox, ByRef ToList As ListBox)
        Dim Items As New List(Of Object)
        For Each Item As Object In FromList.SelectedItems
            Items.Add(Item)
        Next
        For Each Item As Object In Items
            ToList.Items.Add(Item)
            FromList.Items.Remove(Item)
        Next
    End Sub

End Module
