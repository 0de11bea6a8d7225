''' <summary>
''' A unit of the measurement T. Every unit field of a measurement is exactly this type, so the
''' measurement can be found again from the unit by its generic argument.
''' </summary>
<Serializable> _
Public Class MeasurementUnit(Of T)
    Inherits MeasurementUnit

    Public Sub New(ByVal symbol As String, ByVal localName As String, ByVal factor As Double)
        MyBase.New(symbol, localName, factor)
    End Sub

End Class
