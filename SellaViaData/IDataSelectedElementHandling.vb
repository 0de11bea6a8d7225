''' <summary>
''' Method pair with event-handler signatures, for notification before and after the selected data
''' element changes.
''' </summary>
Public Interface IDataSelectedElementHandling
    Sub DataSelectedElementChanging(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub DataSelectedElementChanged(ByVal sender As Object, ByVal e As System.EventArgs)
End Interface
