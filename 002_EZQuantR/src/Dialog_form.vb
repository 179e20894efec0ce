''' <summary>
''' Modal message dialog that turns a button click into a DialogResult and, on load, sizes itself to
''' its text. The border width saved in the constructor is the baseline for spotting the text box's
''' vertical scroll bar. Load fits the width to the widest of the message, the caption and the
''' visible buttons, capped at three quarters of the main form. It then grows the height until the
''' scroll bar goes away and centres the form in the MDI parent.
''' </summary>
Public Class Dialog_form
    Private VBorder As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Measured before any text is laid out, so a later, larger difference means a vertical
        ' scroll bar is taking space.
        VBorder = RichTextBox1.Width - RichTextBox1.ClientSize.Width
    End Sub
    Private Sub btn_0_Click(sender As Object, e As EventArgs) Handles btn_0.Click
        BtnClicked(btn_0.Text)
    End Sub
    
    Private Sub btn_1_Click(sender As Object, e As EventArgs) Handles btn_1.Click
        BtnClicked(btn_1.Text)
    End Sub
    Private Sub btn_2_Click(sender As Object, e As EventArgs) Handles btn_2.Click
        Me.TopMost = False
        BtnClicked(btn_2.Text)
    End Sub
    
    Private Sub btn_3_Click2(sender As Object, e As EventArgs) Handles btn_3.Click
        BtnClicked(btn_3.Text)
    End Sub
    Private Sub BtnClicked(btnText As String)
        ' Matches the whole caption, accelerator ampersand included; any other caption, such as
        ' "OK" with no ampersand, sets no result and the dialog stays open.
        Select Case btnText.ToLower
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
    Private Sub Dialog_form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim maxAllowed As Single = 0.75
        Dim formMargins As Long
        Dim msgWidth As Long
        Dim btnGroupWidth As Long
        Dim ctrlWidth As Long
        Dim ctlHeight As Long

        ' Under Mono an auto-sized form keeps its docked panels at their designed size when
        ' resized here, and Height counts the caption only after the form is shown, so the height
        ' is set through ClientSize.
        AutoSize = False
        ' Everything around the text box, plus 5 pixels of slack.
        formMargins = Me.Width - RichTextBox1.Width + 5
        ctlHeight = Me.ClientSize.Height - RichTextBox1.Height + 5
        Dim G As Graphics = Me.CreateGraphics()
        msgWidth = G.MeasureString(RichTextBox1.Text, RichTextBox1.Font).Width()
        ctrlWidth = G.MeasureString(Me.Text, Me.Font).Width()
        If ctrlWidth > msgWidth Then msgWidth = ctrlWidth
        btnGroupWidth = 0
        ' Each visible button counts at 110% of its width, so two 80-pixel buttons add 176.
        If btn_0.Visible Then btnGroupWidth = btnGroupWidth + btn_0.Width * 1.1
        If btn_1.Visible Then btnGroupWidth = btnGroupWidth + btn_1.Width * 1.1
        If btn_2.Visible Then btnGroupWidth = btnGroupWidth + btn_2.Width * 1.1
        If btn_3.Visible Then btnGroupWidth = btnGroupWidth + btn_3.Width * 1.1
        If btnGroupWidth > msgWidth Then msgWidth = btnGroupWidth

        Me.Width = msgWidth + formMargins
        Me.ClientSize = New Size(Me.ClientSize.Width, ctlHeight + G.MeasureString(RichTextBox1.Text, RichTextBox1.Font).Height())
        G.Dispose()
        ' Once the width is capped the text wraps, so the height measured above can fall short;
        ' the loop below makes up for it.
        If msgWidth + formMargins > EZQforms.Main.Width * maxAllowed Then
            msgWidth = EZQforms.Main.Width * maxAllowed - formMargins
            Me.Width = msgWidth + formMargins
        End If
        With RichTextBox1
            ' Grows 14 pixels at a time while the scroll bar shows, up to three quarters of the
            ' main form's height. Setting ScrollBars to None and back makes the box recheck
            ' whether it needs the bar.
            Do While .Width - .ClientSize.Width > VBorder And Me.Height < EZQforms.Main.Height * maxAllowed
                Me.Height += 14
                .ScrollBars = RichTextBoxScrollBars.None
                .ScrollBars = RichTextBoxScrollBars.Vertical
            Loop
        End With
        With Me
            CenterInMDI(Me)
            .BringToFront()
        End With
    End Sub

End Class
