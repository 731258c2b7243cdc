''' <summary>
''' Nine memory registers are kept as Number fields, and a small form docked to the calculator
''' either writes the calculator's answer into a register or pastes a register's label into the
''' expression. The toggles memsto, memadd and memsub each clear the other two when clicked. When
''' one of them is checked, a register button evaluates the expression through the calculator's
''' equals button and then passes the register to performop to store, add or subtract
''' calculator.prvAns. When none is checked, the button's text is pasted into the expression box
''' instead. Most handlers return focus to the calculator.
''' </summary>
Public Class memory
    ''' <summary>
    ''' Each register starts at zero. Because performop takes its register ByRef, its assignments
    ''' replace these fields directly.
    ''' </summary>
    Public vala As Number = New Number(0)
    Public valb As Number = New Number(0)
    Public valc As Number = New Number(0)
    Public vald As Number = New Number(0)
    Public vale As Number = New Number(0)
    Public valf As Number = New Number(0)
    Public valm As Number = New Number(0)
    Public valx As Number = New Number(0)
    Public valy As Number = New Number(0)
    Enum operation
        opstore = 0
        opadd = 1
        opsub = 2
    End Enum
    ''' <summary>
    ''' Here c is only the register's label for the status message. For example, if the register
    ''' holds 5 and prvAns is 2, opsub leaves 3 in the register and the message reports "Now,A=3."
    ''' for button A.
    ''' </summary>
    Public Sub performop(ByRef a As Number, ByVal op As operation, ByVal c As Char)
        Select Case op
            Case operation.opstore
                a = calculator.prvAns
                calculator.comment.Text = "Value stored in " & c & "."
            Case operation.opadd
                a += calculator.prvAns
                calculator.comment.Text = "Value added to " & c & "." + Environment.NewLine + "Now," & c & "=" & Convert.ToString(a) & "."
            Case operation.opsub
                a -= calculator.prvAns
                calculator.comment.Text = "Value subtracted from " & c & "." + Environment.NewLine + "Now," & c & "=" & Convert.ToString(a) & "."
        End Select
    End Sub
    Private Sub memory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        calculator.trigfn.inv.Checked = False
        calculator.Select()
    End Sub
    Sub memory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This puts the form's left edge on the calculator's right edge with the bottoms aligned.
        ' Setting Owner keeps the form in front of the calculator.
        Me.Location = New Point(calculator.Right, calculator.Bottom - Me.Height)
        Me.Owner = calculator
        Me.BackColor = calculator.BackColor
    End Sub
    Private Sub memory_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Docking is reapplied on every repaint, so the form keeps following the calculator's
        ' position.
        Me.Location = New Point(calculator.Right, calculator.Bottom - Me.Height)
    End Sub
    Private Sub memory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        calculator.Select()
    End Sub
    ''' <summary>
    ''' This handler also runs for register buttons, alongside memorybut_Click. It refocuses the
    ''' expression box only while calculator.s is zero.
    ''' </summary>
    Private Sub sel(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, Clear.Click, viewall.Click, Y.Click, X.Click, M.Click, F.Click, E.Click, D.Click, C.Click, B.Click, A.Click
        If calculator.s = 0 Then
            calculator.expression.Select()
        End If
    End Sub
    Private Sub memorybut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Y.Click, X.Click, M.Click, F.Click, E.Click, D.Click, C.Click, B.Click, A.Click
        calculator.Select()
        calculator.comment.Text = ""
        If (memsto.Checked Or memsub.Checked Or memadd.Checked) Then
            ' An empty expression leaves the register untouched, and the checked toggle stays set.
            If calculator.expression.TextLength = 0 Then
                Exit Sub
            End If
            ' The expression is evaluated first. The update below reads prvAns and runs only when
            ' calculator.inv is zero afterwards.
            calculator.eqls.PerformClick()
            If calculator.inv = 0 Then
                Dim op As operation
                If memsto.Checked Then
                    op = operation.opstore
                ElseIf memadd.Checked Then
                    op = operation.opadd
                Else : op = operation.opsub
                End If
                ' The register is chosen by matching the sender against each button. sender.text
                ' is late-bound and supplies the label.
                If Equals(sender, A) Then
                    performop(vala, op, sender.text)
                ElseIf Equals(sender, B) Then
                    performop(valb, op, sender.text)
                ElseIf Equals(sender, C) Then
                    performop(valc, op, sender.text)
                ElseIf Equals(sender, D) Then
                    performop(vald, op, sender.text)
                ElseIf Equals(sender, Me.E) Then
                    performop(vale, op, sender.text)
                ElseIf Equals(sender, F) Then
                    performop(valf, op, sender.text)
                ElseIf Equals(sender, M) Then
                    performop(valm, op, sender.text)
                ElseIf Equals(sender, X) Then
                    performop(valx, op, sender.text)
                ElseIf Equals(sender, Y) Then
                    performop(valy, op, sender.text)
                End If
                Exit Sub
            End If
        Else
            ' When calculator.s is nonzero, the expression is cleared first, so the label replaces
            ' the old content instead of joining it.
            If calculator.s <> 0 Then
                calculator.s = 0
                calculator.expression.Clear()
                calculator.expression.Select()
            End If
            ' The label, such as "X", is inserted at the caret so the expression can refer to the
            ' register.
            calculator.expression.Paste(sender.text)
            If calculator.trigfn.inv.Checked Then
                calculator.trigfn.inv.Checked = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unchecking the other two toggles keeps at most one register operation active.
    ''' </summary>
    Private Sub memsub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memsub.Click
        calculator.comment.Text = ""
        memadd.Checked = False
        memsto.Checked = False
        calculator.Select()
    End Sub
    Private Sub memadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memadd.Click
        calculator.comment.Text = ""
        memsub.Checked = False
        memsto.Checked = False
        calculator.Select()
    End Sub
    Private Sub memsto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles memsto.Click
        calculator.comment.Text = ""
        memadd.Checked = False
        memsub.Checked = False
        calculator.Select()
    End Sub
    Private Sub viewall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles viewall.Click
        calculator.comment.Text = ""
        ' Each line shows one register as label=value.
        MsgBox(A.Text & "=" & Convert.ToString(vala) & Environment.NewLine & B.Text & "=" & Convert.ToString(valb) & Environment.NewLine & C.Text & "=" & Convert.ToString(valc) & Environment.NewLine & D.Text & "=" & Convert.ToString(vald) _
        & Environment.NewLine & Me.E.Text & "=" & Convert.ToString(vale) & Environment.NewLine & F.Text & "=" & Convert.ToString(valf) & Environment.NewLine & M.Text & "=" & Convert.ToString(valm) & Environment.NewLine & X.Text & "=" _
        & Convert.ToString(valx) & Environment.NewLine & Y.Text & "=" & Convert.ToString(valy) & Environment.NewLine)
    End Sub
    Private Sub Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click
        calculator.comment.Text = ""
        ' Assigning 0 relies on an implicit conversion from Integer to Number.
        vala = 0
        valb = 0
        valc = 0
        vald = 0
        vale = 0
        valf = 0
        valm = 0
        valx = 0
        valy = 0
    End Sub
End Class
