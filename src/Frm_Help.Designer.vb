<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Help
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

    Friend WithEvents t_manual As System.Windows.Forms.TextBox
    Friend WithEvents b_ok As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.t_manual = New System.Windows.Forms.TextBox
        Me.b_ok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        't_manual
        '
        Me.t_manual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.t_manual.Multiline = True
        Me.t_manual.Name = "t_manual"
        Me.t_manual.ReadOnly = True
        Me.t_manual.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.t_manual.TabStop = False
        Me.t_manual.Text = "HOW TO PLAY" & vbCrLf & vbCrLf & _
            "Put the tiles back in order, 1 at the top left, with the empty cell at the bottom right." & vbCrLf & _
            "Click a tile beside the empty cell to slide it there. Each slide adds one to Moves." & vbCrLf & vbCrLf & _
            "GAME MENU" & vbCrLf & _
            "New Game: a scrambled board of 3 x 3 up to 10 x 10 tiles." & vbCrLf & _
            "Numeric Background: numbered tiles." & vbCrLf & _
            "Load Background Image: cut a .jpg picture into the tiles." & vbCrLf & _
            "Load Game / Save Game: keep a game in a .MRSQ file and go on with it later." & vbCrLf & _
            "Exit: close the program." & vbCrLf & vbCrLf & _
            "TABS" & vbCrLf & _
            "Game: the board." & vbCrLf & _
            "Solution: the whole picture in order." & vbCrLf & _
            "Score: the best score of each size. Finish in fewer moves than it to set a new record." & vbCrLf & _
            "Images: the pictures in the images folder; select one and press Set Background." & vbCrLf & vbCrLf & _
            "LICENSE" & vbCrLf & _
            "This is shareware with a 30-day trial. Enter your registration code under Help > License."
        '
        'b_ok
        '
        Me.b_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.b_ok.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.b_ok.Name = "b_ok"
        Me.b_ok.Size = New System.Drawing.Size(300, 25)
        Me.b_ok.TabIndex = 0
        Me.b_ok.Text = "OK"
        '
        'Frm_Help
        '
        Me.AcceptButton = Me.b_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.Controls.Add(Me.t_manual)
        Me.Controls.Add(Me.b_ok)
        Me.Name = "Frm_Help"
        Me.Text = "Manual"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
