''' <summary>
''' The order follows CBoxOnOff's items: Off, Peak, Frequency.
''' </summary>
Public Enum MarkerType
    off = 0
    peak = 1
    frequency = 2
End Enum
