' Stand-in for the FarPoint Spread grid (FarPoint.Win / FarPoint.Win.Spread): the appearance types the programs' designers
' set (borders, skins, renderers, grid lines, scroll-bar looks, enums). They are plain values: kept, not drawn, except
' the grid line colour, which the grid uses for its lines.

Namespace FarPoint.Win

    Public Enum BevelBorderType
        Lowered
        Raised
    End Enum

    Public Enum VisualStyles
        Auto
        [On]
        Off
    End Enum

    Public Class BevelBorder
        Friend ReadOnly Type As BevelBorderType
        Public Sub New(type As BevelBorderType)
            Me.Type = type
        End Sub
    End Class

    Public Class CompoundBorder
        Friend ReadOnly Border1 As Object
        Friend ReadOnly Border2 As Object
        Public Sub New(b1 As Object, b2 As Object)
            Border1 = b1
            Border2 = b2
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.ComplexBorder
    ' Imported once by the programs; nothing in it is used.
    Friend Class ComplexBorderPlaceholder
    End Class
End Namespace

Namespace FarPoint.Excel
    ' Imported once by the programs; nothing in it is used.
    Friend Class ExcelPlaceholder
    End Class
End Namespace

Namespace FarPoint.Win.Spread

    Public Enum GridLineType
        None
        Flat
    End Enum

    Public Class GridLine
        Friend ReadOnly Type As GridLineType
        Friend ReadOnly Color As Color
        Public Sub New(type As GridLineType, color As Color)
            Me.Type = type
            Me.Color = color
        End Sub
    End Class

    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum SelectionStyles
        None
        SelectionColors
        SelectionRenderer
        Both
    End Enum

    Public Enum HeaderAutoText
        Blank
        Numbers
        Letters
    End Enum

    Public Class SpreadSkin
    End Class

    Public Class SheetSkin
    End Class

    Public Class DefaultSpreadSkins
        Public Shared ReadOnly Classic As New SpreadSkin()
    End Class

    Public Class DefaultSkins
        Public Shared ReadOnly Classic As New SheetSkin()
    End Class

    Public Class DefaultFocusIndicatorRenderer
    End Class

    Public Class SolidFocusIndicatorRenderer
        Friend ReadOnly Color As Color
        Friend ReadOnly Thickness As Integer
        Public Sub New(color As Color, thickness As Integer)
            Me.Color = color
            Me.Thickness = thickness
        End Sub
    End Class

    Public Class DefaultScrollBarRenderer
    End Class

    Public Class FpScrollBarButtonCollection
        Friend ReadOnly Buttons As String
        Public Sub New(buttons As String)
            Me.Buttons = buttons
        End Sub
    End Class

    ''' <summary>The look of one of the grid's scroll bars (kept, not drawn).</summary>
    Public Class SpreadScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String = ""
        Public Property Renderer As DefaultScrollBarRenderer
        Public Property TabIndex As Integer
        Friend Bar As ScrollBar

        ''' <summary>The bar's size while it shows; empty while it is hidden.</summary>
        Public ReadOnly Property Size As Size
            Get
                If Bar Is Nothing OrElse Not Bar.Visible Then Return Size.Empty
                Return Bar.Size
            End Get
        End Property
    End Class

End Namespace
