''' <summary>Possible states for the MBScrollBar control's arrow buttons.</summary>
Friend Enum MBScrollBarArrowButtonState
    ''' <summary>Up arrow button is not emphasized.</summary>
    UpNormal = 0
    ''' <summary>Up arrow button is emphasized.</summary>
    UpHot = 1
    ''' <summary>Up arrow button is active.</summary>
    UpActive = 2
    ''' <summary>Up arrow button is pressed.</summary>
    UpPressed = 3
    ''' <summary>Up arrow button is disabled.</summary>
    UpDisabled = 4

    ''' <summary>Down arrow button is not emphasized.</summary>
    DownNormal = 5
    ''' <summary>Down arrow button is emphasized.</summary>
    DownHot = 6
    ''' <summary>Down arrow button is active.</summary>
    DownActive = 7
    ''' <summary>Down arrow button is pressed.</summary>
    DownPressed = 8
    ''' <summary>Down arrow button is disabled.</summary>
    DownDisabled = 9
End Enum
