Namespace Global.SellaVia
    ''' <summary>
    ''' Evaluates the arithmetic a user types into a numeric box, e.g. "2*3,6" in a German culture
    ''' gives 7.2. One shared instance: set Formular, then read Result, IsError and IsOneValue.
    ''' </summary>
    Public Class ADFormularParser

        Public Shared ReadOnly Property Obj As New ADFormularParser

        Private Sub New()
        End Sub

        Private _Formular As String = ""
        ''' <summary>
        ''' The expression: numbers in the current culture, + - * / %, brackets. Setting it evaluates it.
        ''' </summary>
        Public Property Formular As String
            Get
                Return _Formular
            End Get
            Set(value As String)
                _Formular = If(value, "")
                Evaluate()
            End Set
        End Property

        ''' <summary>
        ''' Value of the expression; 0 when it could not be evaluated.
        ''' </summary>
        Public ReadOnly Property Result As Double
        ''' <summary>
        ''' True when the expression could not be evaluated (syntax, unknown characters, division by zero).
        ''' </summary>
        Public ReadOnly Property IsError As Boolean
        ''' <summary>
        ''' True when the text is just one number, so callers keep the text as typed.
        ''' </summary>
        Public ReadOnly Property IsOneValue As Boolean

        Private Sub Evaluate()
            _Result = 0 : _IsError = False : _IsOneValue = False
            Dim value As Double
            If Double.TryParse(_Formular, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value) Then
                _Result = value : _IsOneValue = True
                Return
            End If
            ' DataTable.Compute reads invariant numbers; only plain arithmetic is passed on.
            Dim expression As String = _Formular.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
            Try
                If expression.Trim() = "" OrElse System.Text.RegularExpressions.Regex.IsMatch(expression, "[^0-9.+\-*/%() ]") Then Throw New FormatException(expression)
                value = Convert.ToDouble(New Data.DataTable().Compute(expression, ""), Globalization.CultureInfo.InvariantCulture)
                If Double.IsNaN(value) OrElse Double.IsInfinity(value) Then Throw New OverflowException(expression)
                _Result = value
            Catch ex As Exception
                _IsError = True
            End Try
        End Sub

    End Class
End Namespace
