<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class calculator
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.expression = New System.Windows.Forms.TextBox
        Me.trigfn = New WindowsApplication1.trigfn
        Me.eqls = New System.Windows.Forms.Button
        Me.comment = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'expression
        '
        Me.expression.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expression.Location = New System.Drawing.Point(16, 15)
        Me.expression.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.expression.Name = "expression"
        Me.expression.Size = New System.Drawing.Size(400, 30)
        Me.expression.TabIndex = 0
        '
        'trigfn
        '
        Me.trigfn.Location = New System.Drawing.Point(12, 53)
        Me.trigfn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.trigfn.Name = "trigfn"
        Me.trigfn.Size = New System.Drawing.Size(230, 38)
        Me.trigfn.TabIndex = 1
        '
        'eqls
        '
        Me.eqls.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eqls.Location = New System.Drawing.Point(351, 57)
        Me.eqls.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.eqls.Name = "eqls"
        Me.eqls.Size = New System.Drawing.Size(65, 30)
        Me.eqls.TabIndex = 2
        Me.eqls.Text = "="
        Me.eqls.UseVisualStyleBackColor = True
        '
        'comment
        '
        Me.comment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comment.Location = New System.Drawing.Point(16, 97)
        Me.comment.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.comment.Name = "comment"
        Me.comment.Size = New System.Drawing.Size(400, 40)
        Me.comment.TabIndex = 3
        '
        'calculator
        '
        Me.AcceptButton = Me.eqls
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 146)
        Me.Controls.Add(Me.comment)
        Me.Controls.Add(Me.eqls)
        Me.Controls.Add(Me.trigfn)
        Me.Controls.Add(Me.expression)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "calculator"
        Me.Text = "Calculator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents expression As System.Windows.Forms.TextBox
    Friend WithEvents trigfn As WindowsApplication1.trigfn
    Friend WithEvents eqls As System.Windows.Forms.Button
    Friend WithEvents comment As System.Windows.Forms.Label
End Class
