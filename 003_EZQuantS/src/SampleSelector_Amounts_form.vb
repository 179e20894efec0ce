Option Strict Off

Imports System.IO
Imports System.ComponentModel
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Excel
Imports EZQuantS.common_functions_SampleSelector
Imports EZQuantS.SampleSelector_common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SampleSelector_Amounts_form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip_UnivShow As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Class-level Dim makes these fields Private to the form. Only the Friend arrays further down
    ''' can be reached from elsewhere in the assembly.
    ''' </summary>
    Dim SampType As String
    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim sizes it. Reading it before then
    ''' throws NullReferenceException.
    ''' </summary>
    Dim iTabOrder() As Integer
    ''' <summary>
    ''' A Boolean field starts as False, so this flag reads False until some code sets it.
    ''' </summary>
    Dim CloseClicked As Boolean
    ''' <summary>
    ''' An Integer field starts at 0, so the first row is the active row until this is assigned.
    ''' </summary>
    Dim spdFields_ActiveRow As Integer                          '************************************************************************************
    Dim DataGridView_TextFile_SelColStart As Integer
    ''' <summary>
    ''' Both counts start at 0. Any code that divides by them or loops up to them must assign them
    ''' first.
    ''' </summary>
    Dim RowsDisplayed As Integer
    Dim MaxRcdsToShow As Integer
    ''' <summary>
    ''' A FileStream kept in a field holds its file handle open across calls. The handle is released
    ''' only when Close or Dispose is called on the stream, not when a method returns.
    ''' </summary>
    Dim FS As FileStream
    Dim sWkBkName As String
    Dim sWkShtName As String
    Dim Access As Access_Struct
    ''' <summary>
    ''' &amp;H200 (512) is the Win32 CS_NOCLOSE window class style. When it is OR-ed into
    ''' CreateParams.ClassStyle, the window's Close button and the Close item on its system menu are
    ''' disabled.
    ''' </summary>
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200
    ''' <summary>
    ''' This starts as False, so nothing reads the file because of this flag until it is set.
    ''' </summary>
    Dim NeedToReadFile As Boolean

#Region " PUBLIC: Amounts structures"

    '************************************************************************************
    '**** Structures needed for Dollar Amounts sampling
    ' Input record for sorting.  One record in each element of array 'InRecord'.
    ' Sort Index for array 'InRecord' following sorting.  Integer in each element 1 to 'RcdTot'
    Friend InRecord() As InRec
    ''' <summary>
    ''' This is declared Long although it holds positions in InRecord. Under Option Strict Off,
    ''' using an element as an array index narrows it to Integer implicitly. A value above
    ''' Integer.MaxValue would throw OverflowException at run time instead of failing to compile.
    ''' Like the other unsized arrays here, it is Nothing until ReDim.
    ''' </summary>
    Friend Sort_Index() As Long

    'Random Index for array 'InRecord' following randomization.  Integer in each element 1 to 'RcdTot'
    Friend Rand_Index() As Long

    'Array for Dollar Amt sampling of maximum number of fields from the text file to display in the DataGridView_Univ.
    Friend Field() As FieldInfo

    'Array for DataGridView_Univ column #, column width and sort order (Ascending, Descending or None).
    Friend Desc() As ColTitle

    '** End Dollar Amt structures
    '************************************************************************************
#End Region

#Region " PUBLIC: Dollar amounts arrays"

    '************************************************************************************
    '**** Begin Dollar amounts arrays
    ' Array for number of sample items hit per each desired dollar amount total
    Friend DlrHit() As Double
    ''' <summary>
    ''' Declared Long like Sort_Index and Rand_Index. It stays Nothing until it is sized with ReDim,
    ''' and ReDim without Preserve clears any earlier contents.
    ''' </summary>
    Friend Spl() As Long
    '**** End Dollar amounts arrays
    '************************************************************************************

#End Region


End Class
