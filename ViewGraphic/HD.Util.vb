Option Explicit On
Option Strict On
' Helpers that vp_Viewport takes from the namespace HD.Util.
Namespace Global.HD.Util

    ''' <summary>
    ''' Point with Single coordinates. A class, so a view can share the viewport's live extents.
    ''' </summary>
    <Serializable()> Public Class MyPointF
        Private _X As Single
        Private _Y As Single

        Public Sub New()
        End Sub

        Public Property X() As Single
            Get
                Return _X
            End Get
            Set(ByVal value As Single)
                _X = value
            End Set
        End Property

        Public Property Y() As Single
            Get
                Return _Y
            End Get
            Set(ByVal value As Single)
                _Y = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Converts lengths between the viewport's units.
    ''' </summary>
    Public Class MeasureConvert
        Public Shared ReadOnly Obj As New MeasureConvert

        ''' <summary>
        ''' Example: 1500 from e_MM to e_M gives 1.5. e_Scale on either side leaves the value as it is.
        ''' </summary>
        Public Function ConvL(ByVal value As Double, ByVal FromMeasure As ViewGraphic.vp_Viewport.eLongMeasure, ByVal ToMeasure As ViewGraphic.vp_Viewport.eLongMeasure) As Double
            If FromMeasure = ViewGraphic.vp_Viewport.eLongMeasure.e_Scale Or ToMeasure = ViewGraphic.vp_Viewport.eLongMeasure.e_Scale Then Return value
            Return value * MillimetrePer(FromMeasure) / MillimetrePer(ToMeasure)
        End Function

        Private Shared Function MillimetrePer(ByVal Measure As ViewGraphic.vp_Viewport.eLongMeasure) As Double
            Select Case Measure
                Case ViewGraphic.vp_Viewport.eLongMeasure.e_CM
                    Return 10
                Case ViewGraphic.vp_Viewport.eLongMeasure.e_M
                    Return 1000
                Case Else
                    Return 1
            End Select
        End Function
    End Class

End Namespace
