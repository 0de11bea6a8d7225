Option Explicit On
Option Strict On
''' <summary>
''' A hot spot in the viewport: it reports mouse hits, highlights on hover and is listed in
''' vp_Viewport.ClickObjectList under its ID.
''' </summary>
Public Interface IViewClickObject
    Property Enabled() As Boolean
    Property ID() As String
    Function CheckClick(ByVal e As MouseEventArgs) As Boolean
    Sub AddClickList(ByVal ID As String)
    Sub ShowMouseHover(ByVal objG As Graphics)
End Interface

''' <summary>
''' Receives the ID of the hot spot clicked in the viewport.
''' </summary>
Public Interface IViewClickHandle
    Sub DoHandle(ByVal ID As String)
End Interface

''' <summary>
''' An editor for the value behind a hot spot. ValidatedEdit reports the entered value or the cancel.
''' </summary>
Public Interface IViewClickEdit
    Event ValidatedEdit(ByVal sender As Object, ByVal e As ViewClickEventArgs)
    Sub CancelEdit()
End Interface
