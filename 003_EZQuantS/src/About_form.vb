''' <summary>
''' Help > About: Main_form fills lblVersion, lblDescription and lblDisclaimer's visibility and shows it modally.
''' </summary>
Public Class About_form
End Class
