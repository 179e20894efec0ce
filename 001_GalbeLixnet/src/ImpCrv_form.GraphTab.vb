' Declares event-bound fields for a layout panel, picture box, panels and buttons, and overrides
' CreateParams so the window is created with an extra class-style flag.
Partial Public Class ImpCrv_form
    Inherits System.Windows.Forms.Form

    Public WithEvents TableLayoutPanel_TabGrf As TableLayoutPanel
    Public WithEvents Image1 As PictureBox
    Public WithEvents Panel5 As Panel
    Public WithEvents Panel1a As Panel
    Public WithEvents cmdReset_1 As Button
    Public WithEvents cmdReset_0 As Button
    Public WithEvents cmdHelp As Button
    Public WithEvents cmdOptions As Button

    '.............................................................OUTPUT

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim myCp As CreateParams = MyBase.CreateParams
            ' The OR keeps every class-style bit the base form already set and only adds
            ' CP_NOCLOSE_BUTTON.
            myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
            Return myCp
        End Get
    End Property

End Class
