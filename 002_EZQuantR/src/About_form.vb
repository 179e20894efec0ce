''' <summary>
''' Help > About. The caller fills lblVersion, lblDescription and the visibility of lblDisclaimer
''' and shows it with ShowDialog; OK (a DialogResult button) closes it.
''' </summary>
Public Class About_form

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        lblProduct.Text = sMsgTitle
        Me.Text = "About " & sMsgTitle
    End Sub

End Class
