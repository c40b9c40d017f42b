' Stand-in for Xceed.UI (outside code that cannot be had here): the look the grid is told to take.
Namespace Xceed.UI
    Public Enum UIStyle
        System = 0
    End Enum
End Namespace
