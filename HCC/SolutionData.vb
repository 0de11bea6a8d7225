''' <summary>
''' Supplies this assembly and an empty string to the StructureData base constructor.
''' </summary>
Public Class SolutionData
    Inherits SellaVia.Data.StructureData
    Public Sub New()
        MyBase.New(GetType(SolutionData).Assembly, "")
    End Sub
End Class
