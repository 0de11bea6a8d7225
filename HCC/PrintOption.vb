''' <summary>
''' Holds plain on/off print settings: by default input, statics, graphics, the determinant load
''' case and regular drawing are on, while all load cases, fax optimization and black-and-white are
''' off.
''' </summary>
Public Class PrintOption
    Public Input As Boolean = True
    Public Statics As Boolean = True
    Public Graphic As Boolean = True
    Private _DeterminantLoadCase As Boolean = True

    Public Property DeterminantLoadCase() As Boolean
        Get
            Return _DeterminantLoadCase
        End Get
        Set(ByVal value As Boolean)
            _DeterminantLoadCase = value
        End Set
    End Property
    Private _AllLoadCases As Boolean = False

    ''' <summary>
    ''' Setting this does not change DeterminantLoadCase, so both can be true.
    ''' </summary>
    Public Property AllLoadCases() As Boolean
        Get
            Return _AllLoadCases
        End Get
        Set(ByVal value As Boolean)
            _AllLoadCases = value
        End Set
    End Property
    Public RegularDrawing As Boolean = True
    Public OptimizedForFax As Boolean = False
    Public ColorBlackWhite As Boolean = False
End Class
