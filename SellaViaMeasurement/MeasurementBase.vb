Imports System.Reflection
<Serializable()> _
Public MustInherit Class MeasurementBase
    Implements ICloneable

#Region " CONSTRUCTOR "

    Protected Sub New()
        ' Intentionally left empty.
    End Sub

#End Region 'CONSTRUCTOR

#Region " PRIVATE SECTION "

    ''' <summary>
    ''' The SI value is the only stored state. Every unit reading is derived from it.
    ''' </summary>
    Protected mValueSI As Double

#End Region 'PRIVATE SECTION

#Region " PUBLIC SECTION "

    ''' <summary>
    ''' Current value of the object in SI unit.
    ''' </summary>
    Public Property ValueSI() As Double
        Get
            Return mValueSI
        End Get
        Set(ByVal value As Double)
            mValueSI = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new measurement with the same value as the current.
    ''' </summary>
    ''' <returns>The cloned measurement.</returns>
    Public Function Clone() As Object Implements ICloneable.Clone
        ' The non-public flag lets this call a protected parameterless constructor. A type without
        ' any parameterless constructor throws here.
        Dim measure As MeasurementBase = DirectCast(Activator.CreateInstance(Me.GetType(), True), MeasurementBase)
        measure.ValueSI = ValueSI
        Return measure
    End Function

    ''' <summary>
    ''' Retrieves all units of the current measurement.
    ''' </summary>
    ''' <returns>Array of units.</returns>
    Public Function GetAllUnits() As MeasurementUnit()
        ' GetUnits is found by name through reflection. If the concrete type has no such method,
        ' method is Nothing and the call throws.
        Dim method As MethodInfo = Me.GetType().GetMethod("GetUnits")
        Return CType(method.Invoke(Me, Nothing), MeasurementUnit())
    End Function

#End Region 'PUBLIC SECTION

End Class
