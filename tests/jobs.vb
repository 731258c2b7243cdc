''' <summary>
''' The jobs of JOBS.md, through the forms that the program creates: the default instance calculator,
''' shown as My.Application shows its main form, and the memory panel that it shows in turn.
''' </summary>
Public Class jobs
    Implements IDisposable
    Private calc As calculator
    Private mem As memory

    ' Called first in each test: default instances belong to the thread that the test runs on.
    Private Sub start()
        ' The default instance is read through My.MyProject.Forms, so the test drives the same
        ' calculator form that trigfn and the memory panel reach by the name calculator.
        calc = WindowsApplication1.My.MyProject.Forms.calculator
        calc.Show()
        ' Messages queued by showing the calculator are handled here, before any test reads form
        ' state.
        Application.DoEvents()
        mem = WindowsApplication1.My.MyProject.Forms.memory
    End Sub

    ' Disposed forms are made anew by the next test; left to the finalizer, they crash Mono at exit.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The memory panel is owned by the calculator, so it is disposed first.
        mem.Dispose()
        calc.Dispose()
    End Sub

    ' A mouse click on a check box: InvokeOnClick is open only to a Control.
    Private Class mouse
        Inherits Control
        Shared Sub clicks(ByVal c As Control)
            ' CheckBox has no PerformClick, so a throwaway Control subclass raises the box's Click
            ' through the protected InvokeOnClick.
            Call New mouse().InvokeOnClick(c, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' On success this returns the result that replaced the expression; on an unreadable expression
    ''' it returns the text unchanged.
    ''' </summary>
    Private Function eval(ByVal text As String) As String
        calc.expression.Text = text
        calc.eqls.PerformClick()
        Return calc.expression.Text
    End Function

    <Fact>
    Public Sub start_shows_memory_panel_against_right_edge()
        start()
        Assert.True(mem.Visible)
        Assert.Same(calc, mem.Owner)
        Assert.Equal(calc.Right, mem.Left)
        Assert.Equal(calc.Bottom, mem.Bottom)
    End Sub

    <Fact>
    Public Sub enter_evaluates_expression()
        start()
        calc.expression.Text = "2+3*4"
        ' &H100 is WM_KEYDOWN; pre-processing Enter lets the form click its accept button eqls.
        ' For 2+3*4, term multiplies 3*4 first, then sum adds 2, giving 14.
        Dim enter As Message = Message.Create(calc.expression.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
        calc.expression.PreProcessMessage(enter)
        Assert.Equal("14", calc.expression.Text)
        Assert.Equal("14", calc.prvAns.ToString())
        Assert.NotEqual(0, calc.s)
        Assert.Equal(0, calc.inv)
    End Sub

    <Fact>
    Public Sub key_typed_after_result_starts_new_expression()
        start()
        eval("1+1")
        ' OnKeyPress is protected, so reflection raises KeyPress as typing would; the handler
        ' clears the expression, and the key itself is never inserted, leaving "".
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(calc.expression, {New KeyPressEventArgs("7"c)})
        Assert.Equal("", calc.expression.Text)
        Assert.Equal(0, calc.s)
    End Sub

    <Fact>
    Public Sub evaluation_rules()
        start()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture writes 0,5, so these checks show that results are parsed and printed in
        ' the invariant culture whatever the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' 2^3^2: factor reads 2, then ^ recurses into 3^2=9, so 2^9=512. In -2^2 the leading
            ' minus negates the whole factor, -(2^2)=-4, and 2^-1 takes the minus after ^, giving
            ' 0.5. Since sum loops left to right, 7-2-1 is (7-2)-1=4.
            Assert.Equal("512", eval("2^3^2"))
            Assert.Equal("-4", eval("-2^2"))
            Assert.Equal("0.5", eval("2^-1"))
            Assert.Equal("4", eval("7-2-1"))
            Assert.Equal("9", eval(" ( 1 + 2 ) * 3"))
            Assert.Equal("0.25", eval(".5*0.5"))
            Assert.Equal("2E-05", eval("1e-5*2"))
            ' The shown result is evaluated again; the regex's exponent group reads 2E-05 back to
            ' the same value.
            Assert.Equal("2E-05", eval(calc.expression.Text))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub unreadable_expression_changes_nothing_and_says_so()
        start()
        eval("2")
        ' "" and "2+*3" fail in the number regex, "(2" lacks its closing paren, "2)" leaves input
        ' unread, "cos2" needs a paren, and q is neither a slot letter nor a function.
        For Each text As String In {"", "2+*3", "(2", "2)", "cos2", "q(1)"}
            Assert.Equal(text, eval(text))
            Assert.NotEqual(0, calc.inv)
            Assert.Equal("The expression can't be read.", calc.comment.Text)
            Assert.Equal("2", calc.prvAns.ToString())
        Next
    End Sub

    <Fact>
    Public Sub store_evaluates_then_fills_slot()
        start()
        ' In store mode, clicking a slot letter evaluates the expression and stores the result in
        ' that slot, here Γ.
        mouse.clicks(mem.memsto)
        calc.expression.Text = "2+3*4"
        mem.C.PerformClick()
        Assert.Equal("14", mem.valc.ToString())
        Assert.Equal("Value stored in Γ.", calc.comment.Text)
    End Sub

    <Fact>
    Public Sub store_leaves_slot_when_expression_empty_or_unreadable()
        start()
        ' Neither an empty nor an unreadable expression touches the slot; only the unreadable one
        ' sets inv.
        mem.valc = New Number(7)
        mouse.clicks(mem.memsto)
        calc.expression.Text = ""
        mem.C.PerformClick()
        Assert.Equal("7", mem.valc.ToString())
        calc.expression.Text = "2+"
        mem.C.PerformClick()
        Assert.Equal("7", mem.valc.ToString())
        Assert.NotEqual(0, calc.inv)
    End Sub

    <Fact>
    Public Sub add_to_slot()
        start()
        mem.valc = New Number(10)
        mouse.clicks(mem.memadd)
        calc.expression.Text = "3/2"
        mem.C.PerformClick()
        ' 10 + 3/2 = 11.5; the subtraction test below gives 10 - 1.5 = 8.5.
        Assert.Equal("11.5", mem.valc.ToString())
        Assert.Equal("Value added to Γ." & Environment.NewLine & "Now,Γ=11.5.", calc.comment.Text)
    End Sub

    <Fact>
    Public Sub subtract_from_slot()
        start()
        mem.valc = New Number(10)
        mouse.clicks(mem.memsub)
        calc.expression.Text = "3/2"
        mem.C.PerformClick()
        Assert.Equal("8.5", mem.valc.ToString())
        Assert.Equal("Value subtracted from Γ." & Environment.NewLine & "Now,Γ=8.5.", calc.comment.Text)
    End Sub

    <Fact>
    Public Sub each_slot_letter_reads_its_own_slot()
        start()
        Dim slots As Button() = {mem.A, mem.B, mem.C, mem.D, mem.E, mem.F, mem.M, mem.X, mem.Y}
        ' Clicking a ticked mode box again unticks it, so the letters below paste instead of
        ' storing.
        mouse.clicks(mem.memsto)
        For i As Integer = 0 To 8
            calc.expression.Text = CStr(i + 1)
            slots(i).PerformClick()
        Next
        mouse.clicks(mem.memsto)
        For i As Integer = 0 To 8
            Assert.Equal(CStr(i + 1), eval(slots(i).Text))
        Next
        ' After a result the letter starts a new expression, and the expression goes on from it.
        mem.C.PerformClick()
        ' The previous eval left a result, so the letter replaces it; Γ holds 3, and Γ*2 gives 6.
        Assert.Equal("Γ", calc.expression.Text)
        calc.expression.AppendText("*2")
        calc.eqls.PerformClick()
        Assert.Equal("6", calc.expression.Text)
    End Sub

    <Fact>
    Public Sub view_all_lists_every_slot()
        start()
        mem.valc = New Number(2.5)
        Dim shown As String = Nothing
        ' The message box blocks PerformClick, so a timer ticking inside its modal loop reads the
        ' message, then closes the box to let PerformClick return.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f IsNot calc AndAlso f IsNot mem Then
                                       t.Stop()
                                       ' Mono's message box keeps its message in this field.
                                       shown = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        mem.viewall.PerformClick()
        t.Dispose()
        ' Newlines become | to compare on one line; slots never set show 0.
        Assert.Equal("Α=0|Β=0|Γ=2.5|Δ=0|Ε=0|Ζ=0|Μ=0|Χ=0|Ψ=0|", shown.Replace(Environment.NewLine, "|"))
    End Sub

    <Fact>
    Public Sub clear_zeroes_every_slot()
        start()
        mem.valc = New Number(3)
        mem.valy = New Number(4)
        mem.Clear.PerformClick()
        For Each v As Number In {mem.vala, mem.valb, mem.valc, mem.vald, mem.vale, mem.valf, mem.valm, mem.valx, mem.valy}
            Assert.Equal(0.0, v.value)
        Next
    End Sub

    <Fact>
    Public Sub mode_boxes_act_as_one_choice()
        start()
        ' The lambda reads the three boxes anew on each call.
        Dim mode = Function() {mem.memsto.Checked, mem.memadd.Checked, mem.memsub.Checked}
        mouse.clicks(mem.memsto)
        mouse.clicks(mem.memadd)
        Assert.Equal({False, True, False}, mode())
        mouse.clicks(mem.memsub)
        Assert.Equal({False, False, True}, mode())
        mouse.clicks(mem.memsto)
        Assert.Equal({True, False, False}, mode())
        mouse.clicks(mem.memsto)
        ' A second click on the ticked box leaves no mode chosen.
        Assert.Equal({False, False, False}, mode())
    End Sub

    <Fact>
    Public Sub trig_functions_pasted_and_computed()
        start()
        eval("1")
        calc.trigfn.inv.Checked = True
        calc.trigfn.sin.PerformClick()
        Assert.Equal("asin(", calc.expression.Text)
        Assert.False(calc.trigfn.inv.Checked)
        ' cos( is appended after asin(, so the expression becomes asin(cos(0)) = asin(1) = π/2.
        calc.trigfn.cos.PerformClick()
        calc.expression.AppendText("0))")
        calc.eqls.PerformClick()
        Assert.Equal((Math.PI / 2).ToString(Globalization.CultureInfo.InvariantCulture), calc.expression.Text)
        Assert.Equal("1", eval("tan(atan(1))"))
        Assert.Equal("0", eval("sin(0)*acos(1)"))
        ' memory.vb unticks inv too when it pastes a letter.
        calc.trigfn.inv.Checked = True
        mem.A.PerformClick()
        Assert.False(calc.trigfn.inv.Checked)
    End Sub
End Class
