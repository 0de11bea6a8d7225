Imports ViewGraphic

''' <summary>
''' Questa classe permette di gestire i descrittori grafici della geometria
''' </summary>
''' <remarks></remarks>
Public Class ResultGraphic

    ''' <summary>
    ''' WithEvents is needed for the Handles clauses below to receive DoClear and IsCalculated.
    ''' </summary>
    Private WithEvents _Calculation As CalHCC

    Private _Picture As vp_Picture
    Public ReadOnly Property Picture() As vp_Picture
        Get
            Return Me._Picture
        End Get
    End Property

    ' Descrittore grafico della posizione in piantina della geometria
    Private _RGraphicPLAN_GEO As RGraphicPLAN_GeoPLUS
    ''' <summary>
    ''' Only the NL graphic is held here, so anchor letters and base dimensions are not drawn by
    ''' this class.
    ''' </summary>
    Private _RGraphicPLAN_NL As RGraphicPLAN_NL
    Private _RGraphicPLAN_SHOES As RGraphicPLAN_Shoes 'forma dei basamenti durante il calcolo
    ''' <summary>
    ''' The GeoPLUS instance is exposed as its base type RGraphicPLAN_Geo.
    ''' </summary>
    Public ReadOnly Property RGraphicPLAN_GEO() As RGraphicPLAN_Geo
        Get
            Return Me._RGraphicPLAN_GEO
        End Get
    End Property
    Public ReadOnly Property RGraphicPLAN_NL() As RGraphicPLAN_NL
        Get
            Return Me._RGraphicPLAN_NL
        End Get
    End Property
    Public ReadOnly Property RGraphicPLAN_Shoes() As RGraphicPLAN_Shoes

        Get
            Return Me._RGraphicPLAN_SHOES
        End Get
    End Property

    ''' <summary>
    ''' Cancella tutto tranne le quote della geometria
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear()
        If _Picture IsNot Nothing Then
            ' Clear empties the picture and each graphic, but the objects stay for the next
            ' IsCalculated.
            Me._Picture.Clear()
            Me._RGraphicPLAN_GEO.Clear()
            Me._RGraphicPLAN_NL.Clear()
            Me._RGraphicPLAN_SHOES.Clear()
        End If
    End Sub

    Public Sub New(ByVal Calculation As CalHCC)

        Me._Picture = New vp_Picture(New vp_Viewport)
        Me._RGraphicPLAN_GEO = New RGraphicPLAN_GeoPLUS()
        Me._RGraphicPLAN_NL = New RGraphicPLAN_NL()
        Me._RGraphicPLAN_SHOES = New RGraphicPLAN_Shoes()

        Me._Calculation = Calculation

        ' Both measures are millimetres.
        Me._Picture.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        Me._Picture.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM

    End Sub
    Private Sub _Calculation_DoClear(ByVal sender As Object, ByVal e As EventArgs) Handles _Calculation.DoClear
        Me.Clear()
    End Sub
    Private Sub _Calculation_IsCalculated() Handles _Calculation.IsCalculated
        ' When the calculation is not Ok, nothing is added and the previous graphics stay unless
        ' DoClear ran.
        If Me._Calculation.Ok Then
            ' aggiungere grafici di geometria
            Me._Picture.Add(Me._RGraphicPLAN_GEO)
            Me._RGraphicPLAN_GEO.SetValue(Me._Calculation.SelectedBolt.Caption, Me._Calculation)

            ' aggiungere numerazione tirafondi e lettere ancoraggio
            Me._Picture.Add(Me._RGraphicPLAN_NL)
            Me._RGraphicPLAN_NL.SetValue(Me._Calculation.SelectedBolt.Caption, Me._Calculation.SelectedBolt.END_CONDITION.Geometry_LoadCase)

            ' aggiungere grafici shoes
            Me._Picture.Add(Me._RGraphicPLAN_SHOES)
            Me._RGraphicPLAN_SHOES.SetValue(Me._Calculation)
            ' The view is re-zoomed only after all three graphics are filled, so ZoomAll covers
            ' them all.
            Me.Reset()

        End If
    End Sub

    ''' <summary>
    ''' Nasconde le immagini
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Hide()
        ' Hide only changes visibility; the content stays and Clear is not called.
        Me._RGraphicPLAN_GEO.Visible = False
        Me._RGraphicPLAN_NL.Visible = False
        Me._RGraphicPLAN_SHOES.Visible = False
    End Sub

    ''' <summary>
    ''' rimettere in forma zoomata
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Reset()

        Me._Picture.Reset()
        Me._Picture.Viewport.ZoomAll()
    End Sub
End Class
