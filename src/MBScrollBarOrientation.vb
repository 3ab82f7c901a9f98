''' <summary>Determines whether the MBScrollBar displays horizontally or vertically.</summary>
Public Enum MBScrollBarOrientation
    ''' <summary>MBScrollBar displays horizontally.</summary>
    Horizontal = 0
    ''' <summary>MBScrollBar displays vertically.</summary>
    Vertical = 1
End Enum
