' Holds the reference chromaticity x, y and luminance Lv that Main reads from analyzer memory for
' the current probe before zero calibration.
Partial Module Ca200Sample

    Public Structure TypeReferenceData
        Dim sRefx As Single
        Dim sRefy As Single
        Dim sRefLv As Single
    End Structure
End Module
