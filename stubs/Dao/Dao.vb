' Plain stand-in for the Access database engine's DAO library (Microsoft.Office.Interop.Access.Dao), written for
' this project from the programs' own calls; it is not the Access engine. OpenDatabase reads a real .mdb/.accdb
' file, read-only, through Debian's mdbtools command-line programs (mdb-tables, mdb-queries, mdb-schema,
' mdb-export; package "mdbtools"), run with System.Diagnostics.Process. It gives the tables (system tables marked
' in Attributes), the saved queries, and read-only recordsets over a table, a query, or "SELECT [f1], [f2] FROM [t]".
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Globalization
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Access.Dao

    ' The enums the programs name; DataTypeEnum also has the types that Field.Type gives for other fields
    ' (the numbers DAO gives them).
    Public Enum DataTypeEnum As Short
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbGUID = 15
        dbBigInt = 16
        dbNumeric = 19
        dbDecimal = 20
        dbFloat = 21
    End Enum

    Public Enum RecordsetTypeEnum
        dbOpenDynaset = 2
    End Enum

    Public Enum RecordsetOptionEnum
        dbReadOnly = 4
    End Enum

    ''' <summary>Runs the mdbtools programs on one database file.</summary>
    Friend Module MdbTools
        Friend Function Run(program As String, ParamArray args() As String) As String
            Dim psi As New ProcessStartInfo(program) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True,
                .StandardOutputEncoding = Encoding.UTF8}
            psi.Arguments = String.Join(" ", args.Select(AddressOf Quote))
            Dim p As Process
            Try
                p = Process.Start(psi)
            Catch ex As Exception
                Throw New COMException("The database engine could not run " & program & " (install the mdbtools package): " & ex.Message)
            End Try
            Using p
                Dim errText As String = Nothing
                Dim errTask = System.Threading.Tasks.Task.Run(Function() p.StandardError.ReadToEnd())
                Dim out As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                errText = errTask.Result
                If p.ExitCode <> 0 Then Throw New COMException(program & ": " & errText.Trim())
                Return out
            End Using
        End Function

        Private Function Quote(a As String) As String
            Return """" & a.Replace("\", "\\").Replace("""", "\""") & """"
        End Function

        Friend Function Lines(s As String) As List(Of String)
            Return s.Split({ControlChars.Lf}, StringSplitOptions.None).Select(Function(l) l.TrimEnd(ControlChars.Cr)).Where(Function(l) l.Length > 0).ToList()
        End Function

        ''' <summary>A table's fields from mdb-schema: name and Access type turned into DataTypeEnum.</summary>
        Friend Function Schema(path As String, table As String) As List(Of FieldInfo)
            Dim l As New List(Of FieldInfo)
            For Each line As String In Lines(Run("mdb-schema", "-T", table, path, "access"))
                Dim t As String = line.Trim()
                If Not t.StartsWith("[") OrElse t.StartsWith("[" & table & "]") AndAlso Not t.Contains(vbTab) Then Continue For
                Dim close As Integer = t.IndexOf("]"c)
                If close < 0 Then Continue For
                Dim name As String = t.Substring(1, close - 1)
                Dim typ As String = t.Substring(close + 1).Trim().TrimEnd(","c).Trim()
                l.Add(New FieldInfo With {.Name = name, .Type = TypeOf_(typ)})
            Next
            Return l
        End Function

        Private Function TypeOf_(t As String) As DataTypeEnum
            t = t.ToLowerInvariant()
            If t.StartsWith("boolean") Then Return DataTypeEnum.dbBoolean
            If t.StartsWith("byte") Then Return DataTypeEnum.dbByte
            If t.StartsWith("integer") Then Return DataTypeEnum.dbInteger
            If t.StartsWith("long integer") Then Return DataTypeEnum.dbLong
            If t.StartsWith("currency") Then Return DataTypeEnum.dbCurrency
            If t.StartsWith("single") Then Return DataTypeEnum.dbSingle
            If t.StartsWith("double") Then Return DataTypeEnum.dbDouble
            If t.StartsWith("datetime") Then Return DataTypeEnum.dbDate
            If t.StartsWith("binary") Then Return DataTypeEnum.dbBinary
            If t.StartsWith("ole") Then Return DataTypeEnum.dbLongBinary
            If t.StartsWith("memo") Then Return DataTypeEnum.dbMemo
            If t.StartsWith("replication") Then Return DataTypeEnum.dbGUID
            If t.StartsWith("numeric") OrElse t.StartsWith("decimal") Then Return DataTypeEnum.dbDecimal
            Return DataTypeEnum.dbText
        End Function

        ''' <summary>A table's rows from mdb-export, each value typed as its field's type (DBNull for a missing value).</summary>
        Friend Function Rows(path As String, table As String, fields As List(Of FieldInfo)) As List(Of Object())
            Const fmt As String = "%Y-%m-%d %H:%M:%S"
            ' With "-b strip", mdb-export leaves binary data out. A Binary or OLE field therefore
            ' yields a String or DBNull here, unlike DAO, which gives its bytes as a Byte array.
            Dim text As String = Run("mdb-export", "-e", "-b", "strip", "-D", fmt, "-T", fmt, path, table)
            Dim result As New List(Of Object())
            Dim all As List(Of String) = Lines(text)
            For i As Integer = 1 To all.Count - 1
                Dim cells As List(Of Cell) = SplitCsv(all(i))
                Dim row(fields.Count - 1) As Object
                For j As Integer = 0 To fields.Count - 1
                    row(j) = If(j < cells.Count, Convert(cells(j), fields(j).Type), DBNull.Value)
                Next
                result.Add(row)
            Next
            Return result
        End Function

        Friend Structure Cell
            Dim Text As String
            Dim Quoted As Boolean
        End Structure

        Private Function SplitCsv(line As String) As List(Of Cell)
            Dim l As New List(Of Cell)
            Dim i As Integer = 0
            Do
                Dim sb As New StringBuilder
                Dim quoted As Boolean = False
                If i < line.Length AndAlso line(i) = """"c Then
                    quoted = True
                    i += 1
                    While i < line.Length
                        If line(i) = """"c Then
                            If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                                sb.Append(""""c)
                                i += 2
                                Continue While
                            End If
                            i += 1
                            Exit While
                        End If
                        sb.Append(line(i))
                        i += 1
                    End While
                End If
                While i < line.Length AndAlso line(i) <> ","c
                    sb.Append(line(i))
                    i += 1
                End While
                l.Add(New Cell With {.Text = Unescape(sb.ToString()), .Quoted = quoted})
                If i >= line.Length Then Exit Do
                i += 1
            Loop
            Return l
        End Function

        Private Function Unescape(s As String) As String
            If s.IndexOf("\"c) < 0 Then Return s
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    Select Case s(i + 1)
                        Case "r"c : sb.Append(ControlChars.Cr)
                        Case "n"c : sb.Append(ControlChars.Lf)
                        Case "t"c : sb.Append(ControlChars.Tab)
                        Case Else : sb.Append(s(i + 1))
                    End Select
                    i += 2
                Else
                    sb.Append(s(i))
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' A value that does not parse as its field's type is kept as a String, so Value can be a
        ''' String for a numeric or date field. In DAO, a value is of its field's type or Null.
        ''' </summary>
        Private Function Convert(c As Cell, t As DataTypeEnum) As Object
            If Not c.Quoted AndAlso c.Text.Length = 0 Then Return DBNull.Value
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Try
                Select Case t
                    Case DataTypeEnum.dbBoolean : Return c.Text <> "0"
                    Case DataTypeEnum.dbByte : Return Byte.Parse(c.Text, inv)
                    Case DataTypeEnum.dbInteger : Return Short.Parse(c.Text, inv)
                    Case DataTypeEnum.dbLong : Return Integer.Parse(c.Text, inv)
                    Case DataTypeEnum.dbBigInt : Return Long.Parse(c.Text, inv)
                    Case DataTypeEnum.dbSingle : Return Single.Parse(c.Text, NumberStyles.Float, inv)
                    Case DataTypeEnum.dbDouble, DataTypeEnum.dbFloat : Return Double.Parse(c.Text, NumberStyles.Float, inv)
                    Case DataTypeEnum.dbCurrency, DataTypeEnum.dbDecimal, DataTypeEnum.dbNumeric : Return Decimal.Parse(c.Text, NumberStyles.Float, inv)
                    Case DataTypeEnum.dbDate : Return Date.ParseExact(c.Text, "yyyy-MM-dd HH:mm:ss", inv)
                End Select
            Catch ex As FormatException
                Return c.Text
            Catch ex As OverflowException
                Return c.Text
            End Try
            Return c.Text
        End Function
    End Module

    Friend Class FieldInfo
        Friend Name As String
        Friend Type As DataTypeEnum
    End Class

    <ComVisible(True), ProgId("DAO.DBEngine.120")>
    Public Class DBEngine
        ''' <summary>
        ''' Options, ReadOnly and Connect are ignored, and the file is only ever read, unlike DAO,
        ''' which opens a database for writing unless ReadOnly is True and honours the other
        ''' arguments.
        ''' </summary>
        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            Dim full As String = IO.Path.GetFullPath(Name.Replace("\"c, IO.Path.DirectorySeparatorChar))
            If Not IO.File.Exists(full) Then Throw New COMException("Could not find file '" & Name & "'.", -2146825264)
            Return New Database(full)
        End Function

    End Class

    Public Class Database
        ''' <summary>DAO's dbSystemObject attribute of a system table.</summary>
        Private Const SystemObject As Integer = -2147483646
        Private ReadOnly _path As String
        Private _tables As TableDefs
        Private _queries As QueryDefs
        Private ReadOnly _schema As New Dictionary(Of String, List(Of FieldInfo))(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(path As String)
            _path = path
        End Sub

        Friend Function FieldsOf(table As String) As List(Of FieldInfo)
            Dim l As List(Of FieldInfo) = Nothing
            If Not _schema.TryGetValue(table, l) Then
                l = MdbTools.Schema(_path, table)
                _schema(table) = l
            End If
            Return l
        End Function

        Public ReadOnly Property TableDefs As TableDefs
            Get
                If _tables Is Nothing Then
                    Dim user As New HashSet(Of String)(MdbTools.Lines(MdbTools.Run("mdb-tables", "-1", _path)), StringComparer.OrdinalIgnoreCase)
                    Dim l As New List(Of TableDef)
                    For Each t As String In MdbTools.Lines(MdbTools.Run("mdb-tables", "-1", "-S", _path))
                        l.Add(New TableDef(Me, t, If(user.Contains(t), 0, SystemObject)))
                    Next
                    _tables = New TableDefs(l)
                End If
                Return _tables
            End Get
        End Property

        Public ReadOnly Property QueryDefs As QueryDefs
            Get
                If _queries Is Nothing Then
                    Dim l As New List(Of QueryDef)
                    For Each q As String In MdbTools.Lines(MdbTools.Run("mdb-queries", "-L", "-1", _path))
                        l.Add(New QueryDef(Me, q))
                    Next
                    _queries = New QueryDefs(l)
                End If
                Return _queries
            End Get
        End Property

        Friend Function QuerySql(name As String) As String
            Return MdbTools.Run("mdb-queries", _path, name).Trim()
        End Function

        ''' <summary>Opens a table or saved query by name, or runs "SELECT [f1], [f2] ... FROM [table]" (or SELECT *).</summary>
        Public Function OpenRecordset(Name As String, Optional Type As Object = Nothing, Optional Options As Object = Nothing, Optional LockEdit As Object = Nothing) As Recordset
            ' Type, Options and LockEdit are ignored. A table name gives a read-only recordset
            ' whose RecordCount counts only the records reached so far, unlike DAO, which opens a
            ' local table as a table-type recordset whose RecordCount is the full count. Only a
            ' table, a saved query or a plain SELECT of fields from one table can be read, where
            ' DAO runs any Jet SQL.
            Dim src As String = Name.Trim()
            If Not src.StartsWith("select ", StringComparison.OrdinalIgnoreCase) Then
                For Each q As QueryDef In QueryDefs
                    If String.Equals(q.Name, src, StringComparison.OrdinalIgnoreCase) Then Return OpenRecordset(QuerySql(q.Name))
                Next
                Return ReadTable(src, Nothing)
            End If
            Dim table As String = Nothing
            Dim cols As List(Of String) = Nothing
            If Not ParseSelect(src, table, cols) Then
                Throw New COMException("The stand-in database engine reads only 'SELECT fields FROM table': " & Name, -2146825287)
            End If
            Return ReadTable(table, cols)
        End Function

        Friend Shared Function ParseSelect(sql As String, ByRef table As String, ByRef cols As List(Of String)) As Boolean
            Dim m = System.Text.RegularExpressions.Regex.Match(sql.Trim().TrimEnd(";"c).Trim(),
                "^select\s+(?<cols>.+?)\s+from\s+(?<t>\[[^\]]+\]|[^\s;]+)\s*$",
                System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
            If Not m.Success Then Return False
            table = m.Groups("t").Value.Trim("["c, "]"c)
            Dim c As String = m.Groups("cols").Value.Trim()
            If c = "*" Then
                cols = Nothing
            Else
                cols = c.Split(","c).Select(Function(x) x.Trim()).Select(Function(x) If(x.Contains("."), x.Substring(x.LastIndexOf("."c) + 1), x).Trim("["c, "]"c)).ToList()
            End If
            Return True
        End Function

        Friend Function ReadTable(table As String, cols As List(Of String)) As Recordset
            Dim found As TableDef = Nothing
            For Each td As TableDef In TableDefs
                If String.Equals(td.Name, table, StringComparison.OrdinalIgnoreCase) Then found = td
            Next
            If found Is Nothing Then Throw New COMException("The Microsoft Access database engine cannot find the input table or query '" & table & "'.", -2146825227)
            Dim fields As List(Of FieldInfo) = FieldsOf(found.Name)
            Dim rows As List(Of Object()) = MdbTools.Rows(_path, found.Name, fields)
            If cols Is Nothing Then Return New Recordset(fields, rows)
            Dim idx As New List(Of Integer)
            For Each c As String In cols
                Dim k As Integer = fields.FindIndex(Function(f) String.Equals(f.Name, c, StringComparison.OrdinalIgnoreCase))
                If k < 0 Then Throw New COMException("Too few parameters. Unknown field '" & c & "'.", -2146825227)
                idx.Add(k)
            Next
            Dim picked As List(Of Object()) = rows.Select(Function(r) idx.Select(Function(k) r(k)).ToArray()).ToList()
            Return New Recordset(idx.Select(Function(k) fields(k)).ToList(), picked)
        End Function

    End Class

    Public Class TableDef
        Private ReadOnly _db As Database

        Friend Sub New(db As Database, name As String, attributes As Integer)
            _db = db
            Me.Name = name
            Me.Attributes = attributes
        End Sub

        Public Property Name As String
        Public Property Attributes As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(_db.FieldsOf(Name).Select(Function(f) New Field(f, Nothing)).ToList())
            End Get
        End Property
    End Class

    ''' <summary>A DAO collection: an item by its name (any case) or by its index.</summary>
    Public MustInherit Class NamedItems(Of T)
        Implements IEnumerable
        Protected ReadOnly _l As List(Of T)
        Private ReadOnly _name As Func(Of T, String)

        Friend Sub New(l As List(Of T), name As Func(Of T, String))
            _l = l
            _name = name
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As T
            Get
                Dim i As Integer = If(TypeOf Index Is String, _l.FindIndex(Function(x) String.Equals(_name(x), CStr(Index), StringComparison.OrdinalIgnoreCase)), CInt(Index))
                If i < 0 OrElse i >= _l.Count Then Throw New COMException("Item not found in this collection.", -2146825023)
                Return _l(i)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _l.GetEnumerator()
        End Function
    End Class

    Public Class TableDefs
        Inherits NamedItems(Of TableDef)

        Friend Sub New(l As List(Of TableDef))
            MyBase.New(l, Function(t) t.Name)
        End Sub
    End Class

    Public Class QueryDef
        Private ReadOnly _db As Database

        Friend Sub New(db As Database, name As String)
            _db = db
            Me.Name = name
        End Sub

        Public Property Name As String

        Friend ReadOnly Property SQL As String
            Get
                Return _db.QuerySql(Name)
            End Get
        End Property

        ''' <summary>The query's output fields (those of a plain "SELECT fields FROM table"; none otherwise).</summary>
        Public ReadOnly Property Fields As Fields
            Get
                Dim table As String = Nothing
                Dim cols As List(Of String) = Nothing
                ' A query that is not a plain SELECT of fields from one table gives an empty
                ' Fields collection here, where DAO gives the query's output fields.
                If Not Database.ParseSelect(SQL, table, cols) Then Return New Fields(New List(Of Field))
                Dim all As List(Of FieldInfo) = _db.FieldsOf(table)
                Dim picked As IEnumerable(Of FieldInfo) = If(cols Is Nothing, all, cols.Select(Function(c) all.FirstOrDefault(Function(f) String.Equals(f.Name, c, StringComparison.OrdinalIgnoreCase))).Where(Function(f) f IsNot Nothing))
                Return New Fields(picked.Select(Function(f) New Field(f, Nothing)).ToList())
            End Get
        End Property
    End Class

    Public Class QueryDefs
        Inherits NamedItems(Of QueryDef)

        Friend Sub New(l As List(Of QueryDef))
            MyBase.New(l, Function(q) q.Name)
        End Sub
    End Class

    Public Class Field
        Private ReadOnly _info As FieldInfo
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer

        Friend Sub New(info As FieldInfo, rs As Recordset, Optional index As Integer = -1)
            _info = info
            _rs = rs
            _index = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _info.Name
            End Get
        End Property

        Public Property Type As Short
            Get
                Return CShort(_info.Type)
            End Get
            Set(value As Short)
                Throw New COMException("Operation is not supported for this type of object.", -2146825287)
            End Set
        End Property

        ''' <summary>The value in the current record (read-only recordsets).</summary>
        Public Property Value As Object
            Get
                If _rs Is Nothing Then Throw New COMException("Invalid operation.", -2146825287)
                Return _rs.CurrentValue(_index)
            End Get
            Set(value As Object)
                Throw New COMException("Database or object is read-only.", -2146825239)
            End Set
        End Property
    End Class

    Public Class Fields
        Inherits NamedItems(Of Field)

        Friend Sub New(l As List(Of Field))
            MyBase.New(l, Function(f) f.Name)
        End Sub

        Public ReadOnly Property Count As Short
            Get
                Return CShort(_l.Count)
            End Get
        End Property
    End Class

    ''' <summary>A read-only recordset over rows read at opening. RecordCount, as in a dynaset, counts the records
    ''' reached so far (all of them after MoveLast).</summary>
    Public Class Recordset
        Private ReadOnly _fields As List(Of FieldInfo)
        Private ReadOnly _rows As List(Of Object())
        Private _pos As Integer
        Private _reached As Integer
        Private _open As Boolean = True

        Friend Sub New(fields As List(Of FieldInfo), rows As List(Of Object()))
            _fields = fields
            _rows = rows
            _pos = 0
            _reached = Math.Min(1, rows.Count)
        End Sub

        Private Sub Reach()
            _reached = Math.Max(_reached, Math.Min(_rows.Count, _pos + 1))
        End Sub

        Private Sub CheckOpen()
            If Not _open Then Throw New COMException("Object invalid or no longer set.", -2146825167)
        End Sub

        Friend Function CurrentValue(i As Integer) As Object
            CheckOpen()
            If _pos < 0 OrElse _pos >= _rows.Count Then Throw New COMException("No current record.", -2146825267)
            Return _rows(_pos)(i)
        End Function

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(_fields.Select(Function(f, i) New Field(f, Me, i)).ToList())
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return _rows.Count = 0 OrElse _pos >= _rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return _rows.Count = 0 OrElse _pos < 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return _reached
            End Get
        End Property

        Public Property AbsolutePosition As Integer
            Get
                If _pos < 0 OrElse _pos >= _rows.Count Then Return -1
                Return _pos
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= _rows.Count Then Throw New COMException("Invalid argument.", -2146825287)
                _pos = value
                Reach()
            End Set
        End Property

        Public Sub MoveFirst()
            CheckOpen()
            If _rows.Count = 0 Then Throw New COMException("No current record.", -2146825267)
            _pos = 0
        End Sub

        Public Sub MoveLast(Optional Options As Integer = 0)
            CheckOpen()
            If _rows.Count = 0 Then Throw New COMException("No current record.", -2146825267)
            _pos = _rows.Count - 1
            Reach()
        End Sub

        Public Sub MoveNext()
            CheckOpen()
            If EOF Then Throw New COMException("No current record.", -2146825267)
            _pos += 1
            Reach()
        End Sub

        ''' <summary>Moves Rows records from the current one; past either end it stops at EOF or BOF.</summary>
        Public Sub Move(Rows As Integer, Optional StartBookmark As Object = Nothing)
            ' StartBookmark is ignored and the move always counts from the current record, unlike
            ' DAO, which counts from the bookmarked record when one is given.
            CheckOpen()
            If (Rows > 0 AndAlso EOF) OrElse (Rows < 0 AndAlso BOF) Then Throw New COMException("No current record.", -2146825267)
            Dim p As Long = CLng(_pos) + Rows
            If p >= _rows.Count Then
                _pos = _rows.Count
                _reached = _rows.Count
            ElseIf p < 0 Then
                _pos = -1
            Else
                _pos = CInt(p)
                Reach()
            End If
        End Sub

        ''' <summary>Up to NumRows records from the current one, as an array (field, row); the current record moves past them.</summary>
        Public Function GetRows(Optional NumRows As Object = Nothing) As Object
            CheckOpen()
            Dim want As Integer = If(NumRows Is Nothing OrElse TypeOf NumRows Is System.Reflection.Missing, 1, CInt(NumRows))
            Dim start As Integer = Math.Max(0, _pos)
            Dim n As Integer = Math.Max(0, Math.Min(want, _rows.Count - start))
            Dim a(_fields.Count - 1, Math.Max(0, n) - 1) As Object
            For r As Integer = 0 To n - 1
                For f As Integer = 0 To _fields.Count - 1
                    a(f, r) = _rows(start + r)(f)
                Next
            Next
            _pos = start + n
            _reached = Math.Max(_reached, Math.Min(_rows.Count, _pos + 1))
            Return a
        End Function

        Public Sub Close()
            ' Close only sets a flag, so EOF, BOF, RecordCount and AbsolutePosition still answer
            ' afterwards. In DAO, any use of a closed recordset raises an error.
            _open = False
        End Sub
    End Class

End Namespace
