Namespace MidaDex
''' <summary>
''' Each value times 90 is the clockwise turn in degrees, and rotateSelected adds values modulo 4,
''' so this order must stay.
''' </summary>
Public Enum RotationAngles
    angle_0
    angle_90
    angle_180
    angle_270
End Enum

''' <summary>
''' Label files keep these by name, and any value but Ellipse draws a rectangle.
''' </summary>
Public Enum DDShapes
    Ellipse
    Rectangle
End Enum
End Namespace
