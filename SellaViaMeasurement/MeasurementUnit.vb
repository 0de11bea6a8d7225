''' <summary>
''' Symbol, name, factor and offset are fixed at construction, so one shared unit instance can serve
''' every measurement of its kind.
''' </summary>
<Serializable> _
Public MustInherit Class MeasurementUnit

#Region " CONSTRUCTORS AND DESTRUCTORS "

    ''' <summary>
    ''' Constructs a new unit.
    ''' </summary>
    ''' <param name="factor">Scaling factor of the current unit to the baseunit.</param>
    Protected Sub New(ByVal symbol As String, ByVal localName As String, ByVal factor As Double)
        ' With a zero offset the conversion is purely proportional.
        Me.New(symbol, localName, factor, 0)
    End Sub
    ''' <summary>
    ''' Constructs a new unit.
    ''' </summary>
    ''' <param name="factor">Scaling factor of the current unit to the baseunit.</param>
    ''' <param name="offset">Offset of the current unit to the baseunit.</param>
    Protected Sub New(ByVal symbol As String, ByVal localName As String, ByVal factor As Double, ByVal offset As Double)
        m_symbol = symbol
        m_name = localName
        m_factor = factor
        m_offset = offset
    End Sub

#End Region 'CONSTRUCTORS AND DESTRUCTORS

#Region " PRIVATE SECTION "

    Private ReadOnly m_factor As Double
    Private ReadOnly m_offset As Double
    Private ReadOnly m_name As String
    Private ReadOnly m_symbol As String

#End Region 'PRIVATE SECTION

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' Standard symbol of the unit.
    ''' </summary>
    Public ReadOnly Property Symbol() As String
        Get
            Return m_symbol
        End Get
    End Property

    ''' <summary>
    ''' Localized name of the unit.
    ''' </summary>
    ''' <remarks>Default value is the name of the unit.</remarks>
    Public ReadOnly Property Name() As String
        Get
            Return m_name
        End Get
    End Property

    ''' <summary>
    ''' Factor of the unit based on the baseunit.
    ''' </summary>
    Public ReadOnly Property Factor() As Double
        Get
            Return m_factor
        End Get
    End Property

    ''' <summary>
    ''' Offset of the unit based on the baseunit.
    ''' </summary>
    Public ReadOnly Property Offset() As Double
        Get
            Return m_offset
        End Get
    End Property

    ''' <summary>
    ''' Converts a value of the current unit to the baseunit.
    ''' </summary>
    ''' <param name="value">Value in the current unit.</param>
    ''' <returns>Value in the baseunit.</returns>
    Public Overridable Function ToBaseunit(ByVal value As Double) As Double
        ' Factor counts units per base unit, so dividing maps back: 250 cm with factor 100 gives
        ' 2.5 m. A zero factor gives Infinity or NaN.
        Return (value - Offset) / Factor
    End Function
    ''' <summary>
    ''' Converts a value of the baseunit to the current unit.
    ''' </summary>
    ''' <param name="value">Value in the baseunit.</param>
    ''' <returns>Value in the current unit.</returns>
    Public Overridable Function FromBaseunit(ByVal value As Double) As Double
        ' This is the inverse of ToBaseunit. The offset is added after scaling: 2.5 m times 100
        ' gives 250 cm.
        Return value * Factor + Offset
    End Function

#End Region 'PUBLIC SECTION

End Class
