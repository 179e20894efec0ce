' Plain stand-in for the Office shared library (office.dll, Microsoft.Office.Core), written for this project:
' only the enums and values that the programs name. Excel itself is a host program that cannot be had here.
Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum

End Namespace
