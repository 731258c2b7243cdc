Public Class trigfn
    ''' <summary>
    ''' Pastes the function, or its inverse when inv is checked, into the calculator's expression and
    ''' unchecks inv; after a result it starts a new expression, as memory's slot letters do.
    ''' </summary>
    Private Sub fn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sin.Click, cos.Click, tan.Click
        If calculator.s <> 0 Then
            calculator.s = 0
            calculator.expression.Clear()
        End If
        calculator.expression.Select()
        calculator.expression.Paste(If(inv.Checked, "a", "") & sender.Text & "(")
        inv.Checked = False
    End Sub
End Class
