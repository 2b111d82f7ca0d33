''' <summary>
''' Specifies which corners of a rectangle border are drawn as rounded corners.
''' </summary>
<Flags()> _
Public Enum CornerCurveMode
    ''' <summary>
    ''' Bit flags: TopLeft 1, TopRight 2, BottomLeft 4, BottomRight 8. Each named combination is a
    ''' sum, e.g. 5 = TopLeft + BottomLeft.
    ''' </summary>
    None = 0
    TopLeft = 1
    TopRight = 2
    TopLeft_TopRight = 3
    BottomLeft = 4
    TopLeft_BottomLeft = 5
    TopRight_BottomLeft = 6
    TopLeft_TopRight_BottomLeft = 7
    BottomRight = 8
    BottomRight_TopLeft = 9
    BottomRight_TopRight = 10
    BottomRight_TopLeft_TopRight = 11
    BottomRight_BottomLeft = 12
    BottomRight_TopLeft_BottomLeft = 13
    BottomRight_TopRight_BottomLeft = 14
    All = 15

End Enum
