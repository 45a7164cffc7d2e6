''' <summary>
''' Named paper formats numbered 0 to 11, with Custom for non-standard sizes.
''' </summary>
Public Enum PaperKind
    A3 = 0
    A4 = 1
    A5 = 2
    A6 = 3
    B3 = 4
    B4 = 5
    B5 = 6
    B6 = 7
    Letter = 8
    Legal = 9
    Postcard = 10
    Custom = 11
End Enum 
