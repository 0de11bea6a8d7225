''' <summary>
''' Forces a class to offer values tat are linked to this system.
''' </summary>
Public Interface IMeasureable

    ''' <summary>
    ''' The value of this object
    ''' </summary>
    Default Property Value(ByVal unit As String) As Double

End Interface
