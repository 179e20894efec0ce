' Plain stand-in for the Excel host program (Microsoft.Office.Interop.Excel), written for this project: reading
' and writing workbook files for Workbooks.Open and Workbook.SaveAs through the MiniExcel package (.xlsx, .csv).
' Cell values (numbers, text, true/false, dates) go to and from the file; formats stay in memory only.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.InteropServices
Imports MiniExcelLibs

Namespace Microsoft.Office.Interop.Excel
    Friend Module ExcelFile
        Friend Function FullPath(f As String) As String
            Return IO.Path.GetFullPath(f.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Function

        Private Function KindOf(path As String) As ExcelType
            Select Case IO.Path.GetExtension(path).ToLowerInvariant()
                Case ".xlsx", ".xlsm" : Return ExcelType.XLSX
                Case ".csv" : Return ExcelType.CSV
            End Select
            ' Any other extension, such as .xls or .xlsb, throws here, while Excel itself opens
            ' and saves those.
            Throw New COMException("The stand-in reads and writes .xlsx and .csv workbooks only: " & path, &H800A03EC)
        End Function

        ''' <summary>Fills the workbook with the file's sheets and cell values.</summary>
        Friend Sub Read(wb As Workbook, path As String)
            If Not IO.File.Exists(path) Then
                Throw New COMException("'" & path & "' could not be found. Check the spelling of the file name, and verify that the file location is correct.", &H800A03EC)
            End If
            Dim kind As ExcelType = KindOf(path)
            Dim names As List(Of String) = If(kind = ExcelType.CSV, New List(Of String) From {IO.Path.GetFileNameWithoutExtension(path)}, MiniExcel.GetSheetNames(path))
            For Each n As String In names
                Dim ws As Worksheet = wb.NewSheet(Nothing, Nothing, n)
                Dim r As Integer = 0
                Dim rows As IEnumerable(Of Object) = If(kind = ExcelType.CSV,
                    MiniExcel.Query(path, useHeaderRow:=False, excelType:=kind),
                    MiniExcel.Query(path, useHeaderRow:=False, sheetName:=n, excelType:=kind))
                For Each row As IDictionary(Of String, Object) In rows
                    r += 1
                    For Each kv As KeyValuePair(Of String, Object) In row
                        Dim v As Object = kv.Value
                        If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0) Then Continue For
                        If XlArgs.IsNumber(v) Then v = Convert.ToDouble(v)
                        Dim x As XCell = ws.MakeCell(r, Range.ColNumber(kv.Key))
                        x.Value = v
                    Next
                Next
            Next
            If wb.SheetList.Count > 0 Then wb.ActiveWs = wb.SheetList(0)
        End Sub

        ''' <summary>Writes every sheet's cell values to the file (replacing it).</summary>
        Friend Sub Write(wb As Workbook, path As String)
            Dim kind As ExcelType = KindOf(path)
            Dim sheets As New Dictionary(Of String, Object)
            For Each ws As Worksheet In wb.SheetList
                Dim lr, lc As Integer
                ws.Extent(lr, lc)
                Dim rows As New List(Of Dictionary(Of String, Object))
                For r As Integer = 1 To lr
                    Dim d As New Dictionary(Of String, Object)
                    For c As Integer = 1 To Math.Max(1, lc)
                        Dim x As XCell = ws.GetCell(r, c)
                        ' A cell holding only a formula is written with its formula text as a
                        ' plain value, where Excel saves the formula together with its result.
                        d(Range.ColLetters(c)) = If(x Is Nothing, Nothing, If(x.Value, CObj(x.Formula)))
                    Next
                    rows.Add(d)
                Next
                sheets(ws.Name) = rows
                ' For .csv the first sheet in the list is written, where Excel writes the active
                ' sheet.
                If kind = ExcelType.CSV Then Exit For
            Next
            If IO.File.Exists(path) Then IO.File.Delete(path)
            If kind = ExcelType.CSV Then
                MiniExcel.SaveAs(path, sheets.Values.FirstOrDefault(), printHeader:=False, excelType:=kind)
            Else
                MiniExcel.SaveAs(path, sheets, printHeader:=False, excelType:=kind)
            End If
        End Sub
    End Module
End Namespace
