''' <summary>
''' Status of a position; an unassigned variable defaults to zero, which is uncalc.
''' </summary>
Public Enum PositionStatus
    uncalc = 0
    overloaded = 1
    OK = 2
End Enum
