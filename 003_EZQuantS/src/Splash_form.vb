Public Class Splash_form
    ''' <summary>
    ''' Shown by Sub Main while the program starts; gsAppVer is set before the form is built.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        lblVersion.Text = "Version " & gsAppVer
    End Sub
End Class
