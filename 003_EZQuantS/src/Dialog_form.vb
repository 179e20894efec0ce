Public Class Dialog_form
    ''' <summary>
    ''' Measured once in New, before any text is set, as the baseline with no scrollbar. The height
    ''' loop in Load compares against it.
    ''' </summary>
    Private VBorder As Integer 'Size of border of RichTextBox including scrollbar

    ''' <summary>
    ''' This class provides a non-modal dialog form to open popups of various sizes and with buttons... An ordinary message box does not have a
    ''' Handle and thus cannot be associated with its parent.  It is also always on top and cannot be disabled.  Textboxes are difficult to
    ''' change the Font for: the border added around the text thus increases the size of the box.
    ''' The size needed for the text is measured separately and the form is sized to fit it.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        VBorder = RichTextBox1.Width - RichTextBox1.ClientSize.Width 'Get width taken by border and scrollbar on RichTextBox
    End Sub


    Private Sub btn_0_Click(sender As System.Object, e As System.EventArgs) Handles btn_0.Click
        BtnClicked(btn_0.Text)
    End Sub

    Private Sub btn_1_Click(sender As System.Object, e As System.EventArgs) Handles btn_1.Click
        BtnClicked(btn_1.Text)
    End Sub

    Private Sub btn_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2.Click
        TopMost = False
        BtnClicked(btn_2.Text)
    End Sub

    Private Sub btn_3_Click2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_3.Click
        BtnClicked(btn_3.Text)
    End Sub


    Private Sub BtnClicked(ByVal btnText As String)
        ' Return a result based on which button was clicked
        Select Case btnText.ToLower
            ' Matches must include the "&" mnemonic. Any other button text leaves DialogResult
            ' unchanged.
            Case "&cancel"
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Case "&ok"
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case "&no"
                Me.DialogResult = Windows.Forms.DialogResult.No
            Case "&yes"
                Me.DialogResult = Windows.Forms.DialogResult.Yes
        End Select
    End Sub

    Private Sub Dialog_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        ' The layout container should make the length of the text box, but fails to due to the need for the
        ' textbox to start with a size.  But the textbox size must be set for the font that will be displayed
        ' (this is small) while the called must specify control sizes for the default font size...  Suboptimal.
        ' Also, no way to use a RichTextBox that has automatic wordbreaks with a layout container...
        '
        Const MRatio As Single = 0.75    'Max width/height ratio of form to screen
        Dim WBorder As Long 'Width taken by border of the form
        Dim HBorder As Long 'Height taken by border of the form
        Dim TextW As Long  'Width required for text
        '
        ' The size is set below; under Mono an auto-sized form keeps its docked panels at their
        ' designed size when resized here, which leaves the buttons outside the form.
        AutoSize = False
        WBorder = Me.Width - RichTextBox1.Width + 10    'Get width taken by border including extra 10 pixel margin
        HBorder = Me.Height - RichTextBox1.Height + 10 'Get height taken by border plus margin
        '
        ' First, need to get the width of form based on lengths of message and caption
        '
        Dim G As System.Drawing.Graphics = CreateGraphics()
        TextW = G.MeasureString(RichTextBox1.Text, RichTextBox1.Font).Width
        Dim CapW As Long = G.MeasureString(Me.Text, Me.Font).Width
        If CapW > TextW Then TextW = CapW
        'Now add space needed for buttons
        CapW = 0
        ' Each visible button counts as 110% of its width. Four 73-pixel buttons give 80, 160,
        ' 240, 320, rounded at each step.
        If btn_0.Visible Then CapW = CapW + btn_0.Width * 1.1
        If btn_1.Visible Then CapW = CapW + btn_1.Width * 1.1
        If btn_2.Visible Then CapW = CapW + btn_2.Width * 1.1
        If btn_3.Visible Then CapW = CapW + btn_3.Width * 1.1
        If CapW > TextW Then TextW = CapW
        '
        Width = TextW + WBorder 'Set form width to text and border width
        ' Measured without a width limit, so this height covers only explicit line breaks. Lines
        ' wrapped by a width cut are added by the loop below.
        Height = HBorder + G.MeasureString(RichTextBox1.Text, RichTextBox1.Font).Height 'Set height accordingly
        G.Dispose()
        '
        ' Now, resize the form if necessary and also the text
        '
        If TextW + WBorder > EZQforms.Main.Width * MRatio Then
            TextW = EZQforms.Main.Width * MRatio - WBorder
            Width = TextW + WBorder 'Need to increase width of text
        End If
        ' Grow 14 pixels per pass while the box is wider than its client area by more than VBorder
        ' (a vertical scrollbar is showing), stopping at three quarters of the main window height.
        ' Toggling ScrollBars makes the box recheck whether the scrollbar is still needed.
        Do While RichTextBox1.Width - RichTextBox1.ClientSize.Width > VBorder And Height < EZQforms.Main.Height * MRatio
            Height = Height + 14 'Keep increasing height until no vertical scrollbar (the RichTextBox ClientSize does not shrink no matter how long!)
            RichTextBox1.ScrollBars = RichTextBoxScrollBars.None
            RichTextBox1.ScrollBars = RichTextBoxScrollBars.Vertical
        Loop
        ' Centre only after the final size is set.
        CenterInMDI(Me)
        BringToFront()
    End Sub

End Class
