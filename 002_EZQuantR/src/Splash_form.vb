''' <summary>
''' Shown by Module1.Main while the program loads: the program's title and gsAppVer. PictureBox1
''' is where OverlayBeta puts its overlay.
''' </summary>
Public Class Splash_form

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        lblProduct.Text = sMsgTitle
        lblVersion.Text = "Version " & gsAppVer
    End Sub

End Class
