''' <summary>
''' Measurement units numbered 0 to 2: millimeters, inches and pixels.
''' </summary>
Public Enum ScaleKind
    Millimeter = 0
    Inch = 1
    Pixel = 2
End Enum 
