''' <summary>
''' The calculator's value, a Double; it is shown and read in the invariant culture, so a result
''' shown in the expression can be evaluated again.
''' </summary>
Public Structure Number
    Public ReadOnly value As Double
    Public Sub New(ByVal value As Double)
        Me.value = value
    End Sub
    Public Shared Widening Operator CType(ByVal value As Double) As Number
        Return New Number(value)
    End Operator
    Public Shared Operator +(ByVal a As Number, ByVal b As Number) As Number
        Return New Number(a.value + b.value)
    End Operator
    Public Shared Operator -(ByVal a As Number, ByVal b As Number) As Number
        Return New Number(a.value - b.value)
    End Operator
    Public Overrides Function ToString() As String
        Return value.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Structure
