Public Class calculator
    Public prvAns As Number
    Public s As Integer
    Public inv As Integer
    ' The expression that eqls_Click reads, without spaces, and the index of its next character.
    Private src As String
    Private pos As Integer
    Private Sub calculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        memory.Show()
    End Sub
    ''' <summary>
    ''' On success the result replaces the expression and becomes prvAns, s is set and inv cleared;
    ''' an expression that can't be read sets inv, says so in comment and changes nothing else.
    ''' </summary>
    Private Sub eqls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eqls.Click
        comment.Text = ""
        src = expression.Text.Replace(" ", "")
        pos = 0
        Try
            Dim r As Double = sum()
            If pos < src.Length Then Throw New FormatException()
            prvAns = r
            expression.Text = prvAns.ToString()
            s = 1
            inv = 0
        Catch ex As FormatException
            inv = 1
            comment.Text = "The expression can't be read."
        End Try
        ' Under Mono, Enter moves the focus to eqls (the AcceptButton); typing goes on in the expression.
        expression.Select()
    End Sub
    ''' <summary>
    ''' A key typed after a result starts a new expression, as memory's slot letters do.
    ''' </summary>
    Private Sub expression_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles expression.KeyPress
        If s <> 0 Then
            s = 0
            expression.Clear()
        End If
    End Sub
    Private Function accept(ByVal c As Char) As Boolean
        If pos < src.Length AndAlso src(pos) = c Then
            pos += 1
            Return True
        End If
        Return False
    End Function
    ' sum = term {(+|-) term}
    Private Function sum() As Double
        Dim r As Double = term()
        Do
            If accept("+"c) Then
                r += term()
            ElseIf accept("-"c) Then
                r -= term()
            Else : Return r
            End If
        Loop
    End Function
    ' term = factor {(*|/) factor}
    Private Function term() As Double
        Dim r As Double = factor()
        Do
            If accept("*"c) Then
                r *= factor()
            ElseIf accept("/"c) Then
                r /= factor()
            Else : Return r
            End If
        Loop
    End Function
    ' factor = -factor | operand [^ factor], so ^ is right-associative and binds before the minus.
    Private Function factor() As Double
        If accept("-"c) Then Return -factor()
        Dim r As Double = operand()
        If accept("^"c) Then Return r ^ factor()
        Return r
    End Function
    ' paren = ( sum )
    Private Function paren() As Double
        If Not accept("("c) Then Throw New FormatException()
        Dim r As Double = sum()
        If Not accept(")"c) Then Throw New FormatException()
        Return r
    End Function
    ' operand = paren | number | slot letter | function paren
    Private Function operand() As Double
        If pos < src.Length AndAlso src(pos) = "("c Then Return paren()
        Dim start As Integer = pos
        While pos < src.Length AndAlso Char.IsLetter(src(pos))
            pos += 1
        End While
        Select Case src.Substring(start, pos - start)
            Case ""
                Dim m = System.Text.RegularExpressions.Regex.Match(src.Substring(pos), "^(\d+\.?\d*|\.\d+)([eE][+-]?\d+)?")
                Dim r As Double
                If Not Double.TryParse(m.Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, r) Then Throw New FormatException()
                pos += m.Length
                Return r
            Case memory.A.Text : Return memory.vala.value
            Case memory.B.Text : Return memory.valb.value
            Case memory.C.Text : Return memory.valc.value
            Case memory.D.Text : Return memory.vald.value
            Case memory.E.Text : Return memory.vale.value
            Case memory.F.Text : Return memory.valf.value
            Case memory.M.Text : Return memory.valm.value
            Case memory.X.Text : Return memory.valx.value
            Case memory.Y.Text : Return memory.valy.value
            Case "sin" : Return Math.Sin(paren())
            Case "cos" : Return Math.Cos(paren())
            Case "tan" : Return Math.Tan(paren())
            Case "asin" : Return Math.Asin(paren())
            Case "acos" : Return Math.Acos(paren())
            Case "atan" : Return Math.Atan(paren())
            Case Else : Throw New FormatException()
        End Select
    End Function
End Class
