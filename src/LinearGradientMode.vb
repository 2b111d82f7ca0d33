''' <summary>
''' Names gradient directions, with None as the last value, 4, not zero.
''' </summary>
Public Enum LinearGradientMode
    Horizontal = 0
    Vertical = 1
    ForwardDiagonal = 2
    BackwardDiagonal = 3
    None = 4
End Enum
