''' <summary>
''' Base of a calculation: Calculation runs the derived class's ClassCalculation and then tells
''' the views through IsCalculated.
''' </summary>
Public MustInherit Class CalculationBasis

    Public Event IsCalculated()

    Public Sub Calculation()
        ClassCalculation()
        RaiseEvent IsCalculated()
    End Sub

    Protected MustOverride Sub ClassCalculation()

End Class
