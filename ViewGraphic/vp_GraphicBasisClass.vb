''' <summary>
''' Abstract shape base whose only constructor attaches the given viewport.
''' </summary>
Public MustInherit Class vp_GraphicBasisClass
    Inherits vp_ViewBase
    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New()
        Me.Viewport = _Viewport
    End Sub
End Class
