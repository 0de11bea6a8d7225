''' <summary>
''' Tri-state check values, with zero meaning no state is set at all.
''' </summary>
Public Enum CheckBoxState
    None = 0
    [Unchecked] = 1
    [Checked] = 2
    Indeterminate = 3
End Enum
