''' <summary>
''' The port number a program passes to ControlInitialize: CA200 is port 1 (COM1).
''' </summary>
Public Enum ControlType
    CA200 = 1
End Enum

''' <summary>
''' Values for VGControl.Pattern: Color is the square (colour) pattern, 1.
''' </summary>
Public Enum Pattern As Short
    Color = 1
End Enum
