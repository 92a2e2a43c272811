<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MRLicense_Frm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents l_state As System.Windows.Forms.Label
    Friend WithEvents l_code As System.Windows.Forms.Label
    Friend WithEvents t_code As System.Windows.Forms.TextBox
    Friend WithEvents b_register As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.l_state = New System.Windows.Forms.Label
        Me.l_code = New System.Windows.Forms.Label
        Me.t_code = New System.Windows.Forms.TextBox
        Me.b_register = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'l_state
        '
        Me.l_state.Location = New System.Drawing.Point(6, 6)
        Me.l_state.Name = "l_state"
        Me.l_state.Size = New System.Drawing.Size(228, 18)
        '
        'l_code
        '
        Me.l_code.Location = New System.Drawing.Point(6, 30)
        Me.l_code.Name = "l_code"
        Me.l_code.Size = New System.Drawing.Size(228, 18)
        Me.l_code.Text = "Registration code:"
        '
        't_code
        '
        Me.t_code.Location = New System.Drawing.Point(6, 50)
        Me.t_code.Name = "t_code"
        Me.t_code.Size = New System.Drawing.Size(228, 21)
        Me.t_code.TabIndex = 0
        '
        'b_register
        '
        Me.b_register.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.b_register.Location = New System.Drawing.Point(122, 78)
        Me.b_register.Name = "b_register"
        Me.b_register.Size = New System.Drawing.Size(112, 25)
        Me.b_register.TabIndex = 1
        Me.b_register.Text = "Register"
        '
        'MRLicense_Frm
        '
        Me.AcceptButton = Me.b_register
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 110)
        Me.Controls.Add(Me.l_state)
        Me.Controls.Add(Me.l_code)
        Me.Controls.Add(Me.t_code)
        Me.Controls.Add(Me.b_register)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "MRLicense_Frm"
        Me.Text = "License"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
