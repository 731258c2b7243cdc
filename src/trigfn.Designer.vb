<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class trigfn
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.inv = New System.Windows.Forms.CheckBox
        Me.sin = New System.Windows.Forms.Button
        Me.cos = New System.Windows.Forms.Button
        Me.tan = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'inv
        '
        Me.inv.AutoSize = True
        Me.inv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inv.Location = New System.Drawing.Point(4, 8)
        Me.inv.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.inv.Name = "inv"
        Me.inv.Size = New System.Drawing.Size(53, 22)
        Me.inv.TabIndex = 0
        Me.inv.Text = "inv"
        Me.inv.UseVisualStyleBackColor = True
        '
        'sin
        '
        Me.sin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sin.Location = New System.Drawing.Point(64, 4)
        Me.sin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.sin.Name = "sin"
        Me.sin.Size = New System.Drawing.Size(50, 30)
        Me.sin.TabIndex = 1
        Me.sin.Text = "sin"
        Me.sin.UseVisualStyleBackColor = True
        '
        'cos
        '
        Me.cos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cos.Location = New System.Drawing.Point(120, 4)
        Me.cos.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cos.Name = "cos"
        Me.cos.Size = New System.Drawing.Size(50, 30)
        Me.cos.TabIndex = 2
        Me.cos.Text = "cos"
        Me.cos.UseVisualStyleBackColor = True
        '
        'tan
        '
        Me.tan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tan.Location = New System.Drawing.Point(176, 4)
        Me.tan.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tan.Name = "tan"
        Me.tan.Size = New System.Drawing.Size(50, 30)
        Me.tan.TabIndex = 3
        Me.tan.Text = "tan"
        Me.tan.UseVisualStyleBackColor = True
        '
        'trigfn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tan)
        Me.Controls.Add(Me.cos)
        Me.Controls.Add(Me.sin)
        Me.Controls.Add(Me.inv)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "trigfn"
        Me.Size = New System.Drawing.Size(230, 38)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents inv As System.Windows.Forms.CheckBox
    Friend WithEvents sin As System.Windows.Forms.Button
    Friend WithEvents cos As System.Windows.Forms.Button
    Friend WithEvents tan As System.Windows.Forms.Button
End Class
