' Plain stand-in for the Word host program (Microsoft.Office.Interop.Word), written for this project from the
' programs' own calls; it is not Word. A document is built through the Selection paragraph by paragraph
' (TypeText / TypeParagraph); font and paragraph settings, page setup, header/footer text with their fields and
' shapes, and underlined ranges are kept as plain properties. Visible = True shows the text in a plain window;
' SaveAs writes it as a text file. Every Application object shares one in-process "Word" (its documents).
Imports System.Collections.Generic
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Word

#Region "Enums"
    ' The enums the programs name, with the values they use (the numbers Word's object model gives them).
    Public Enum WdWindowState
        wdWindowStateMinimize = 2
    End Enum

    Public Enum WdSpecialPane
        wdPaneNone = 0
    End Enum

    Public Enum WdViewType
        wdPrintView = 3
    End Enum

    Public Enum WdOrientation
        wdOrientPortrait = 0
    End Enum

    Public Enum WdPaperTray
        wdPrinterDefaultBin = 0
    End Enum

    Public Enum WdSectionStart
        wdSectionNewPage = 2
    End Enum

    Public Enum WdVerticalAlignment
        wdAlignVerticalTop = 0
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
    End Enum

    Public Enum WdFieldType
        wdFieldNumPages = 26
        wdFieldPage = 33
    End Enum

    Public Enum WdTabAlignment
        wdAlignTabCenter = 1
        wdAlignTabRight = 2
    End Enum

    Public Enum WdUnderline
        wdUnderlineSingle = 1
    End Enum
#End Region

    ''' <summary>The one in-process Word that every Application object stands for.</summary>
    Friend NotInheritable Class WdState
        Friend Shared ReadOnly Docs As New List(Of Document)
        Friend Shared ActiveDoc As Document
        Friend Shared Visible As Boolean
        Friend Shared WindowState As WdWindowState = CType(0, WdWindowState)   ' Word's wdWindowStateNormal
        Friend Shared DocCounter As Integer
        Friend Shared Viewer As WordViewer
    End Class

    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application

        Public ReadOnly Property Documents As Documents
            Get
                Return New Documents(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                If WdState.ActiveDoc Is Nothing Then Throw New COMException("This command is not available because no document is open.")
                Return WdState.ActiveDoc
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveDocument.Sel
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.Win
            End Get
        End Property

        Public Property WindowState As WdWindowState
            Get
                Return WdState.WindowState
            End Get
            Set(value As WdWindowState)
                WdState.WindowState = value
                WordViewer.ShowOrHide()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return WdState.Visible
            End Get
            Set(value As Boolean)
                WdState.Visible = value
                WordViewer.ShowOrHide()
            End Set
        End Property

        ''' <summary>Ends "Word": every document is closed and the window goes away.</summary>
        Public Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            ' SaveChanges and the other arguments are ignored: each document is closed without
            ' saving, where Word saves, prompts or discards as SaveChanges asks.
            For Each d As Document In WdState.Docs.ToArray()
                d.Close()
            Next
            WdState.Visible = False
            WordViewer.ShowOrHide()
        End Sub
    End Class

    Public Class Documents
        Implements IEnumerable
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return WdState.Docs.Count
            End Get
        End Property

        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing,
                            Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            ' Template and the other arguments are ignored; each new document starts empty, with
            ' this stub's default font, page setup and view.
            WdState.DocCounter += 1
            Dim d As New Document(_app, "Document" & WdState.DocCounter)
            WdState.Docs.Add(d)
            WdState.ActiveDoc = d
            WordViewer.Touch()
            Return d
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return WdState.Docs.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>One story of a document (main text, header or footer): its text, with a paragraph mark (vbCr) ending
    ''' each paragraph, and each paragraph's settings.</summary>
    Friend Class Story
        Friend ReadOnly Text As New StringBuilder
        Friend ReadOnly ParaFormats As New List(Of ParagraphFormat)
        Friend ReadOnly Runs As New List(Of Run)
        Friend ReadOnly FieldList As New List(Of Field)
        Friend ReadOnly ShapeList As New List(Of Shape)
    End Class

    ''' <summary>A piece of typed text with the font it was typed in.</summary>
    Friend Class Run
        Friend Start As Integer
        Friend Length As Integer
        Friend FontName As String
        Friend Size As Single
        Friend Bold As Integer
        Friend Underline As WdUnderline
    End Class

    Public Class Document
        Private ReadOnly _app As Application
        Private _name As String
        Private _full As String
        Friend ReadOnly Main As New Story
        Friend ReadOnly Header As New Story
        Friend ReadOnly Footer As New Story
        Friend ReadOnly Sel As Selection
        Friend ReadOnly Win As Window
        Private ReadOnly _setup As New PageSetup

        Friend Sub New(app As Application, name As String)
            _app = app
            _name = name
            Sel = New Selection(Me)
            Win = New Window(Me)
            Saved = True
        End Sub

        Friend Function CurrentStory() As Story
            Select Case Win.ActivePane.View.SeekView
                Case WdSeekView.wdSeekCurrentPageHeader : Return Header
                Case WdSeekView.wdSeekCurrentPageFooter : Return Footer
            End Select
            Return Main
        End Function

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Friend ReadOnly Property FullName As String
            Get
                Return If(_full, _name)
            End Get
        End Property

        Public Property Saved As Boolean

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _setup
            End Get
        End Property

        Public ReadOnly Property Paragraphs As Paragraphs
            Get
                Return New Paragraphs(Main)
            End Get
        End Property

        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Dim s As Integer = If(Start Is Nothing OrElse TypeOf Start Is System.Reflection.Missing, 0, CInt(Start))
            Dim e As Integer = If([End] Is Nothing OrElse TypeOf [End] Is System.Reflection.Missing, Main.Text.Length, CInt([End]))
            Return New Range(Main, s, e)
        End Function

        ''' <summary>The document as plain text: the header, the body and the footer, fields shown by their codes.</summary>
        Friend Function PlainText() As String
            Dim sb As New StringBuilder
            If Header.Text.Length > 0 Then sb.Append(StoryText(Header)).Append(vbCrLf).Append(New String("-"c, 60)).Append(vbCrLf)
            sb.Append(StoryText(Main))
            If Footer.Text.Length > 0 Then sb.Append(vbCrLf).Append(New String("-"c, 60)).Append(vbCrLf).Append(StoryText(Footer))
            Return sb.ToString()
        End Function

        Private Shared Function StoryText(s As Story) As String
            Return s.Text.ToString().Replace(vbCr, vbCrLf)
        End Function

        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing, Optional LockComments As Object = Nothing,
                          Optional Password As Object = Nothing, Optional AddToRecentFiles As Object = Nothing, Optional WritePassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional EmbedTrueTypeFonts As Object = Nothing,
                          Optional SaveNativePictureFormat As Object = Nothing, Optional SaveFormsData As Object = Nothing,
                          Optional SaveAsAOCELetter As Object = Nothing, Optional Encoding As Object = Nothing)
            ' FileFormat, Password, Encoding and the other options are ignored: whatever name or
            ' format is asked for, the file holds UTF-8 plain text (header, body and footer, with
            ' fields as their codes), not a Word document.
            Dim f As String = If(FileName Is Nothing OrElse TypeOf FileName Is System.Reflection.Missing, _name & ".txt", CStr(FileName))
            f = IO.Path.GetFullPath(f.Replace("\"c, IO.Path.DirectorySeparatorChar))
            IO.File.WriteAllText(f, PlainText(), System.Text.Encoding.UTF8)
            _full = f
            _name = IO.Path.GetFileName(f)
            Saved = True
            WordViewer.Touch()
        End Sub

        Friend Sub Save()
            SaveAs(If(_full, CObj(Nothing)))
        End Sub

        ''' <summary>Prints the document's text, a page at a time, through the default printer.</summary>
        Public Sub PrintOut(Optional Background As Object = Nothing, Optional Append As Object = Nothing, Optional Range As Object = Nothing,
                            Optional OutputFileName As Object = Nothing, Optional From As Object = Nothing, Optional [To] As Object = Nothing,
                            Optional Item As Object = Nothing, Optional Copies As Object = Nothing, Optional Pages As Object = Nothing)
            ' Range, Copies, From, To, Pages and the other arguments are ignored. The whole plain
            ' text is printed once in one font, with no shapes, underlines or paragraph settings,
            ' unlike Word, which prints the laid-out document as asked.
            Dim all As List(Of List(Of String)) = Paginate()
            Dim n As Integer = 0
            Using pd As New System.Drawing.Printing.PrintDocument With {.DocumentName = _name}
                AddHandler pd.PrintPage, Sub(sender, e)
                                             e.Graphics.PageUnit = System.Drawing.GraphicsUnit.Point
                                             DrawPage(e.Graphics, all(n))
                                             n += 1
                                             e.HasMorePages = n < all.Count
                                         End Sub
                pd.Print()
            End Using
        End Sub

        ''' <summary>Shows the document's pages (its text laid out on the page size and margins) in a plain window.</summary>
        Public Sub PrintPreview()
            Dim f As New System.Windows.Forms.Form With {.Text = _name & " - Print Preview", .Width = 700, .Height = 900}
            Dim panel As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True,
                .FlowDirection = System.Windows.Forms.FlowDirection.TopDown, .WrapContents = False, .BackColor = System.Drawing.Color.Gray}
            f.Controls.Add(panel)
            For Each page As List(Of String) In Paginate()
                Dim bmp As New System.Drawing.Bitmap(CInt(_setup.PageWidth), CInt(_setup.PageHeight))
                Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                    g.Clear(System.Drawing.Color.White)
                    DrawPage(g, page)
                End Using
                panel.Controls.Add(New System.Windows.Forms.PictureBox With {.Image = bmp, .Size = bmp.Size})
            Next
            f.Show()
        End Sub

        Private Const LineHeight As Single = 12

        ''' <summary>The document's plain text cut into pages of the lines that fit between the margins.</summary>
        Private Function Paginate() As List(Of List(Of String))
            Dim perPage As Integer = Math.Max(1, CInt(Math.Floor((_setup.PageHeight - _setup.TopMargin - _setup.BottomMargin) / LineHeight)))
            Dim all As New List(Of List(Of String))
            For Each line As String In PlainText().Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
                If all.Count = 0 OrElse all(all.Count - 1).Count >= perPage Then all.Add(New List(Of String))
                all(all.Count - 1).Add(line.Replace(vbTab, "    "))
            Next
            Return all
        End Function

        Private Sub DrawPage(g As System.Drawing.Graphics, lines As List(Of String))
            Using f As New System.Drawing.Font("Times New Roman", 10, System.Drawing.GraphicsUnit.Point)
                Dim y As Single = _setup.TopMargin
                For Each line As String In lines
                    g.DrawString(line, f, System.Drawing.Brushes.Black, _setup.LeftMargin, y)
                    y += LineHeight
                Next
            End Using
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            ' Only a non-zero SaveChanges saves here. A missing one closes without saving, where
            ' Word asks about unsaved changes, and wdPromptToSaveChanges saves without asking.
            If SaveChanges IsNot Nothing AndAlso Not TypeOf SaveChanges Is System.Reflection.Missing AndAlso CInt(SaveChanges) <> 0 Then Save()
            WdState.Docs.Remove(Me)
            If WdState.ActiveDoc Is Me Then WdState.ActiveDoc = WdState.Docs.LastOrDefault()
            WordViewer.Touch()
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly _doc As Document
        Private ReadOnly _font As New Font
        Private ReadOnly _para As New ParagraphFormat

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return _font
            End Get
        End Property

        ''' <summary>The settings of the paragraph being typed (they go with it when TypeParagraph ends it).</summary>
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return _para
            End Get
        End Property

        Public ReadOnly Property HeaderFooter As HeaderFooter
            Get
                Return New HeaderFooter(_doc.CurrentStory())
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(_doc, _doc.CurrentStory())
            End Get
        End Property

        ''' <summary>The insertion point: the end of the story being typed.</summary>
        Public ReadOnly Property Range As Range
            Get
                Dim s As Story = _doc.CurrentStory()
                Return New Range(s, s.Text.Length, s.Text.Length)
            End Get
        End Property

        Friend Sub Insert(text As String)
            Dim s As Story = _doc.CurrentStory()
            s.Runs.Add(New Run With {.Start = s.Text.Length, .Length = text.Length, .FontName = _font.Name, .Size = _font.Size,
                                     .Bold = _font.Bold})
            s.Text.Append(text)
            _doc.Saved = False
        End Sub

        Public Sub TypeText(Text As String)
            Insert(If(Text, String.Empty))
            WordViewer.Touch()
        End Sub

        ''' <summary>Ends the paragraph being typed; it keeps the paragraph settings in force now.</summary>
        Public Sub TypeParagraph()
            Dim s As Story = _doc.CurrentStory()
            Insert(vbCr)
            s.ParaFormats.Add(_para.Clone())
            WordViewer.Touch()
        End Sub
    End Class

    Public Class Font
        Public Property Name As String = "Times New Roman"
        Public Property Size As Single = 12
        Public Property Bold As Integer
    End Class

    Public Class ParagraphFormat
        Private _tabs As New TabStops

        Public Property Alignment As WdParagraphAlignment
        Public Property LeftIndent As Single

        Public ReadOnly Property TabStops As TabStops
            Get
                Return _tabs
            End Get
        End Property

        Friend Function Clone() As ParagraphFormat
            Dim p As ParagraphFormat = DirectCast(MemberwiseClone(), ParagraphFormat)
            p._tabs = _tabs.Clone()
            Return p
        End Function
    End Class

    Public Class TabStop
        Friend Position As Single
        Friend Alignment As WdTabAlignment
        Friend Leader As Integer
    End Class

    Public Class TabStops
        Private ReadOnly _list As New List(Of TabStop)

        Public Sub ClearAll()
            _list.Clear()
        End Sub

        Public Function Add(Position As Single, Optional Alignment As Object = Nothing, Optional Leader As Object = Nothing) As TabStop
            Dim t As New TabStop With {.Position = Position}
            If Alignment IsNot Nothing AndAlso Not TypeOf Alignment Is System.Reflection.Missing Then t.Alignment = CType(CInt(Alignment), WdTabAlignment)
            If Leader IsNot Nothing AndAlso Not TypeOf Leader Is System.Reflection.Missing Then t.Leader = CInt(Leader)
            _list.RemoveAll(Function(x) x.Position = Position)
            _list.Add(t)
            _list.Sort(Function(a, b) a.Position.CompareTo(b.Position))
            Return t
        End Function

        Friend Function Clone() As TabStops
            Dim t As New TabStops
            For Each x As TabStop In _list
                t._list.Add(New TabStop With {.Position = x.Position, .Alignment = x.Alignment, .Leader = x.Leader})
            Next
            Return t
        End Function

    End Class

    Public Class Range
        Friend ReadOnly St As Story
        Private _start, _end As Integer

        Friend Sub New(st As Story, s As Integer, e As Integer)
            Me.St = st
            _start = Math.Max(0, Math.Min(s, st.Text.Length))
            _end = Math.Max(_start, Math.Min(e, st.Text.Length))
        End Sub

        Public Property Start As Integer
            Get
                Return _start
            End Get
            Set(value As Integer)
                _start = value
            End Set
        End Property

        Public Property [End] As Integer
            Get
                Return _end
            End Get
            Set(value As Integer)
                _end = value
            End Set
        End Property

        ''' <summary>Underlines the typed text in the range (kept on the runs it covers).</summary>
        Public Property Underline As WdUnderline
            Get
                ' Where the range covers runs with mixed underlining, this gives the first run's
                ' value, where Word reports wdUndefined.
                Dim r As Run = St.Runs.FirstOrDefault(Function(x) x.Start + x.Length > _start AndAlso x.Start < _end)
                Return If(r Is Nothing, CType(0, WdUnderline), r.Underline)
            End Get
            Set(value As WdUnderline)
                Dim split As New List(Of Run)
                For Each r As Run In St.Runs
                    Dim a As Integer = Math.Max(r.Start, _start), b As Integer = Math.Min(r.Start + r.Length, _end)
                    If b <= a Then
                        split.Add(r)
                        Continue For
                    End If
                    If a > r.Start Then split.Add(Piece(r, r.Start, a, r.Underline))
                    split.Add(Piece(r, a, b, value))
                    If b < r.Start + r.Length Then split.Add(Piece(r, b, r.Start + r.Length, r.Underline))
                Next
                St.Runs.Clear()
                St.Runs.AddRange(split)
            End Set
        End Property

        Private Shared Function Piece(r As Run, a As Integer, b As Integer, u As WdUnderline) As Run
            Return New Run With {.Start = a, .Length = b - a, .FontName = r.FontName, .Size = r.Size, .Bold = r.Bold, .Underline = u}
        End Function
    End Class

    Public Class Paragraph
        Private ReadOnly _r As Range
        Private ReadOnly _f As ParagraphFormat

        Friend Sub New(r As Range, f As ParagraphFormat)
            _r = r
            _f = f
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return _r
            End Get
        End Property

    End Class

    ''' <summary>The paragraphs of a story; each ends with its paragraph mark (the last one may still be open).</summary>
    Public Class Paragraphs
        Private ReadOnly _s As Story

        Friend Sub New(s As Story)
            _s = s
        End Sub

        Private Function All() As List(Of Paragraph)
            Dim l As New List(Of Paragraph)
            Dim t As String = _s.Text.ToString()
            Dim start As Integer = 0
            ' Unlike Word, whose stories always end in a paragraph mark, a story here has one only
            ' after TypeParagraph. So text typed after the last vbCr forms a last paragraph with
            ' no mark and default settings.
            For i As Integer = 0 To t.Length - 1
                If t(i) = ControlChars.Cr Then
                    Dim f As ParagraphFormat = If(l.Count < _s.ParaFormats.Count, _s.ParaFormats(l.Count), New ParagraphFormat)
                    l.Add(New Paragraph(New Range(_s, start, i + 1), f))
                    start = i + 1
                End If
            Next
            If start < t.Length OrElse l.Count = 0 Then l.Add(New Paragraph(New Range(_s, start, t.Length), New ParagraphFormat))
            Return l
        End Function

        Default Public ReadOnly Property Item(Index As Integer) As Paragraph
            Get
                Dim l As List(Of Paragraph) = All()
                If Index < 1 OrElse Index > l.Count Then Throw New COMException("The requested member of the collection does not exist.")
                Return l(Index - 1)
            End Get
        End Property

    End Class

    Public Class Field
        Friend Type As WdFieldType
        Friend Position As Integer

        Friend ReadOnly Property Code As String
            Get
                Select Case Type
                    Case WdFieldType.wdFieldPage : Return "PAGE"
                    Case WdFieldType.wdFieldNumPages : Return "NUMPAGES"
                End Select
                Return String.Empty
            End Get
        End Property
    End Class

    Public Class Fields
        Private ReadOnly _doc As Document
        Private ReadOnly _s As Story

        Friend Sub New(doc As Document, s As Story)
            _doc = doc
            _s = s
        End Sub

        ''' <summary>Inserts a field at the range: it is kept with its type, and its code stands in the text.</summary>
        Public Function Add(Range As Range, Optional Type As Object = Nothing, Optional Text As Object = Nothing, Optional PreserveFormatting As Object = Nothing) As Field
            ' The Range, Text and PreserveFormatting arguments are ignored. The field always goes
            ' at the end of the story being typed, and its code in braces stands in the text where
            ' Word shows the field's result.
            Dim f As New Field With {.Type = If(Type Is Nothing OrElse TypeOf Type Is System.Reflection.Missing, CType(-1, WdFieldType), CType(CInt(Type), WdFieldType)),
                                     .Position = _s.Text.Length}
            _s.FieldList.Add(f)
            _doc.Sel.Insert("{ " & f.Code & " }")
            WordViewer.Touch()
            Return f
        End Function

    End Class

    Public Class HeaderFooter
        Private ReadOnly _s As Story

        Friend Sub New(s As Story)
            _s = s
        End Sub

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(_s)
            End Get
        End Property

    End Class

    Public Class Shape
        Friend BeginX, BeginY, EndX, EndY As Single

        ''' <summary>
        ''' Empty body: nothing is selected, where Word selects the shape.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
        End Sub
    End Class

    Public Class Shapes
        Private ReadOnly _s As Story

        Friend Sub New(s As Story)
            _s = s
        End Sub

        Public Function AddLine(BeginX As Single, BeginY As Single, EndX As Single, EndY As Single, Optional Anchor As Object = Nothing) As Shape
            ' The line is only kept: it is not drawn in the viewer, the print preview or the
            ' printout, and it is not written by SaveAs.
            Dim sh As New Shape With {.BeginX = BeginX, .BeginY = BeginY, .EndX = EndX, .EndY = EndY}
            _s.ShapeList.Add(sh)
            Return sh
        End Function

    End Class

    Public Class PageSetup
        Private ReadOnly _ln As New LineNumbering

        Public ReadOnly Property LineNumbering As LineNumbering
            Get
                Return _ln
            End Get
        End Property

        ''' <summary>
        ''' Setting Orientation here leaves PageWidth and PageHeight as they are, where Word swaps
        ''' them for landscape.
        ''' </summary>
        Public Property Orientation As WdOrientation
        Public Property TopMargin As Single = 72
        Public Property BottomMargin As Single = 72
        Public Property LeftMargin As Single = 72
        Public Property RightMargin As Single = 72
        Public Property Gutter As Single
        Public Property HeaderDistance As Single = 36
        Public Property FooterDistance As Single = 36
        Public Property PageWidth As Single = 612
        Public Property PageHeight As Single = 792
        Public Property FirstPageTray As WdPaperTray
        Public Property OtherPagesTray As WdPaperTray
        Public Property SectionStart As WdSectionStart = WdSectionStart.wdSectionNewPage
        Public Property OddAndEvenPagesHeaderFooter As Integer
        Public Property DifferentFirstPageHeaderFooter As Integer
        Public Property VerticalAlignment As WdVerticalAlignment
        Public Property SuppressEndnotes As Integer
        Public Property MirrorMargins As Integer
    End Class

    Public Class LineNumbering
        ''' <summary>
        ''' Kept only: no line numbers appear in the viewer, the preview, the printout or the saved
        ''' text.
        ''' </summary>
        Public Property Active As Integer
    End Class

    Public Class View
        Public Property SeekView As WdSeekView = WdSeekView.wdSeekMainDocument
        Public Property Type As WdViewType = WdViewType.wdPrintView
        Public Property SplitSpecial As WdSpecialPane = WdSpecialPane.wdPaneNone
    End Class

    Public Class Pane
        Private ReadOnly _v As View

        Friend Sub New(v As View)
            _v = v
        End Sub

        Public ReadOnly Property View As View
            Get
                Return _v
            End Get
        End Property
    End Class

    ''' <summary>A document's window: one view, shared by its active pane.</summary>
    Public Class Window
        Private ReadOnly _doc As Document
        Private ReadOnly _view As New View

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public ReadOnly Property View As View
            Get
                Return _view
            End Get
        End Property

        Public ReadOnly Property ActivePane As Pane
            Get
                Return New Pane(_view)
            End Get
        End Property

    End Class

    ''' <summary>The window shown while Visible is True: the active document's text, plainly.</summary>
    Friend Class WordViewer
        Inherits System.Windows.Forms.Form
        Private ReadOnly _box As New System.Windows.Forms.TextBox

        Friend Sub New()
            Text = "Word"
            Width = 700
            Height = 800
            _box.Multiline = True
            _box.ReadOnly = True
            _box.ScrollBars = System.Windows.Forms.ScrollBars.Both
            _box.WordWrap = False
            _box.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
            _box.BackColor = System.Drawing.Color.White
            _box.ForeColor = System.Drawing.Color.Black
            _box.Dock = System.Windows.Forms.DockStyle.Fill
            Controls.Add(_box)
        End Sub

        Friend Sub RefreshView()
            Dim d As Document = WdState.ActiveDoc
            Text = If(d Is Nothing, "Word", d.Name & " - Word")
            _box.Text = If(d Is Nothing, String.Empty, d.PlainText())
        End Sub

        Protected Overrides Sub OnFormClosing(e As System.Windows.Forms.FormClosingEventArgs)
            WdState.Visible = False
            WdState.Viewer = Nothing
            MyBase.OnFormClosing(e)
        End Sub

        Friend Shared Sub Touch()
            If WdState.Viewer IsNot Nothing Then WdState.Viewer.RefreshView()
        End Sub

        ''' <summary>Shows the window while Word is visible, and closes it otherwise. WindowState is kept as a property only:
        ''' the window stays in normal size, as there is no taskbar here to bring a minimized window back from.</summary>
        Friend Shared Sub ShowOrHide()
            If WdState.Visible Then
                If WdState.Viewer Is Nothing Then
                    WdState.Viewer = New WordViewer()
                    WdState.Viewer.Show()
                End If
                WdState.Viewer.RefreshView()
            ElseIf WdState.Viewer IsNot Nothing Then
                Dim v As WordViewer = WdState.Viewer
                WdState.Viewer = Nothing
                v.Close()
            End If
        End Sub
    End Class

End Namespace
