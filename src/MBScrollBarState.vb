''' <summary>Possible states for the MBScrollBar control.</summary>
Friend Enum MBScrollBarState
    ''' <summary>MBScrollBar is not emphasized.</summary>
    Normal = 0
    ''' <summary>MBScrollBar is hot-tracked (emphasized).</summary>
    Hot = 1
    ''' <summary>MBScrollBar is active (focused).</summary>
    Active = 2
    ''' <summary>MBScrollBar is pressed.</summary>
    Pressed = 3
    ''' <summary>MBScrollBar is disabled.</summary>
    Disabled = 4
End Enum
