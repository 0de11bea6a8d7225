Option Explicit On
Option Strict On
''' <summary>
''' Line width on screen in pixels and on paper in millimetres.
''' </summary>
<Serializable()> Public Class cLineWith
    ''' <summary>
    ''' Defaults give a 1 pixel line on screen and 0.2 mm on paper until a constructor or setter
    ''' changes them.
    ''' </summary>
    Private _Screen As Integer = 1
    Private _Printer As Double = 0.2

    ''' <summary>
    ''' Keeps both defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets both widths at once; neither argument is range checked, so zero or negative values are
    ''' stored as given.
    ''' </summary>
    Public Sub New(ByVal Screen As Integer, ByVal Printer As Double)
        _Screen = Screen
        _Printer = Printer
    End Sub

    Public Property Screen() As Integer
        Get
            Return _Screen
        End Get
        Set(ByVal value As Integer)
            _Screen = value
        End Set
    End Property

    Public Property Printer() As Double
        Get
            Return _Printer
        End Get
        Set(ByVal value As Double)
            _Printer = value
        End Set
    End Property
End Class
