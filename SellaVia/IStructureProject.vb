Public Delegate Sub ProjectChangedHandler(ByVal sender As Object, ByVal e As EventArgs)

''' <summary>
''' The project data the page header prints: construction project lines (BP), address lines
''' (Adr) and project number.
''' </summary>
Public Interface IStructureProject

    Default Property BP(ByVal Index As Byte) As String
    Property Adr(ByVal Index As Byte) As String
    Property PrNr As String

    Event ProjectChanged As ProjectChangedHandler

End Interface
