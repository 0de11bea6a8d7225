''' <summary>
''' Exposes methods for creating cloned objects.
''' </summary>
Public Interface ICloneable

    ''' <summary>
    ''' Creates a new object that is a copy of the current instance.
    ''' </summary>
    Function Clone() As Object

End Interface
