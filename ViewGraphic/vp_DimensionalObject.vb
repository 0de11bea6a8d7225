''' <summary>
''' Shared base for the dimension annotations: it owns the value text as a child and derives every
''' size from the viewport's primary length unit. SetMLDimension multiplies ML_Fakt by 1000 for
''' millimetres, 100 for centimetres or 1 for metres. It then sets ML_lo to 0.15 times that, ML_lu
''' to 0.425·ML_lo, ML_Abst to ML_lo, ML_ls to ML_lo/2 and ML_AbMt to 0.01 times the factor. In
''' millimetres ML_lo is 150 and ML_ls 75. Because it multiplies in place, each call needs a freshly
''' set ML_Fakt. Drive adds its degree angle, as radians, to the text angle.
''' </summary>
Public MustInherit Class vp_DimensionalObject
    Inherits vp_PartPicture

    Protected ML_lo As Single
    Protected ML_lu As Single
    Protected ML_Abst As Single
    Protected ML_u As Single
    Protected ML_ls As Single
    Protected ML_AbMt As Single
    Protected ML_Fakt As Single = 1
    Private _MLFakt As Single = 1
    Protected TP(1) As PointF
    Protected TextWinkel As Double
    Protected mText_Text As String = String.Empty
    Protected mText_Zahl As String = String.Empty
    Protected TextPunkt As PointF = New PointF
    Protected _DLText As vp_Text

    Protected _DL_TextAlign As DL_TextAlign = DL_TextAlign.eDLText_Center
    Protected _DL_Typ As DL_Typ = DL_Typ.eDLTyp_Standard

    Protected _ID As String = String.Empty
    Protected _Enabled As Boolean = True
    Protected _Multiplier As Integer = 0

    Public ToolTipText As String = String.Empty

    Public Enum DL_TextAlign
        eDLText_Left = CInt(System.Drawing.StringAlignment.Far)
        eDLText_Center = 6
        eDLText_Right = CInt(System.Drawing.StringAlignment.Near)
    End Enum
    Public Enum DL_Typ
        eDLTyp_Standard = 0
        eDLTyp_LeftOpen = 1
        eDLTyp_RightOpen = 2
    End Enum

    Public Property MLFakt() As Single
        Get
            Return _MLFakt
        End Get
        Set(ByVal value As Single)
            ' The factor is kept as given and scaled by the unit factor into ML_Fakt, so the
            ' getter returns what was set and writing it back scales it once.
            _MLFakt = value
            ML_Fakt = value
            SetMLDimension()
        End Set
    End Property

    Public ReadOnly Property Height() As Single
        Get
            Return ML_lo + ML_lu
        End Get
    End Property

    Public Property Multiplier As Integer
        Get
            Return _Multiplier
        End Get
        Set(value As Integer)
            _Multiplier = value
        End Set
    End Property

    Public Sub New(ByRef _Viewport As ViewGraphic.vp_Viewport)
        MyBase.New(_Viewport)

        SetMLDimension()
        _DLText = New vp_Text
        Add(_DLText)
        _DLText.DXFColor = 7
    End Sub
    Protected Sub SetMLDimension()
        Select Case Viewport.PrimeLMeasure
            Case vp_Viewport.eLongMeasure.e_MM
                ML_Fakt *= 1000
            Case vp_Viewport.eLongMeasure.e_CM
                ML_Fakt *= 100
            Case vp_Viewport.eLongMeasure.e_M
                ML_Fakt *= 1
        End Select

        ML_lo = 0.15 * ML_Fakt
        ML_lu = 0.425 * ML_lo
        ML_Abst = ML_lo
        ML_u = ML_lo / 4
        ML_ls = ML_lo / 2
        ML_AbMt = 0.01 * ML_Fakt
    End Sub
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        MyBase.Drive(DrivePoint, Angle)
        _DLText.Angle += Angle * Math.PI / 180
    End Sub
End Class
