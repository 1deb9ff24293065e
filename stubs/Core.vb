' Stand-in for the shared Office types (Microsoft.Office.Core) that the program hands to the
' Excel and Word stand-ins: not Office itself.

Namespace Microsoft.Office.Core

    Public Enum MsoAutoShapeType
        msoShapeOval = 9
    End Enum

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum

End Namespace
