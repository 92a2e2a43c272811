<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MRMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private M_MenuSq As System.Windows.Forms.MainMenu
    Friend WithEvents M_Game As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_New As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_Sep1 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_Load As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_Save As System.Windows.Forms.MenuItem
    Friend WithEvents M_Help As System.Windows.Forms.MenuItem
    Friend WithEvents M_Help_Manual As System.Windows.Forms.MenuItem
    Friend WithEvents M_Help_License As System.Windows.Forms.MenuItem
    Friend WithEvents Pic_Game As System.Windows.Forms.PictureBox
    Friend WithEvents M_Game_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents l_moves As System.Windows.Forms.Label
    Friend WithEvents M_Games_3x3 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_10x10 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_9x9 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_8x8 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_5x5 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_4x4 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_6x6 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_7x7 As System.Windows.Forms.MenuItem
    Friend WithEvents M_Games_Sep3 As System.Windows.Forms.MenuItem
    Friend WithEvents L_Score As System.Windows.Forms.ListView
    Friend WithEvents c1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents c3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents c2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MROpen1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MRSave1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents M_Game_SetBackground As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_LoadImage As System.Windows.Forms.MenuItem
    Friend WithEvents M_Game_Sep4 As System.Windows.Forms.MenuItem
    Friend WithEvents Pic_buf As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents t1 As System.Windows.Forms.TabPage
    Friend WithEvents t2 As System.Windows.Forms.TabPage
    Friend WithEvents t3 As System.Windows.Forms.TabPage
    Friend WithEvents t4 As System.Windows.Forms.TabPage
    Friend WithEvents List_Files As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Pic_Sample As System.Windows.Forms.PictureBox
    Friend WithEvents b_background As System.Windows.Forms.Button
    Friend WithEvents b_update As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MRMain))
        Me.M_MenuSq = New System.Windows.Forms.MainMenu
        Me.M_Game = New System.Windows.Forms.MenuItem
        Me.M_Game_New = New System.Windows.Forms.MenuItem
        Me.M_Games_3x3 = New System.Windows.Forms.MenuItem
        Me.M_Games_4x4 = New System.Windows.Forms.MenuItem
        Me.M_Games_5x5 = New System.Windows.Forms.MenuItem
        Me.M_Games_6x6 = New System.Windows.Forms.MenuItem
        Me.M_Games_7x7 = New System.Windows.Forms.MenuItem
        Me.M_Games_8x8 = New System.Windows.Forms.MenuItem
        Me.M_Games_9x9 = New System.Windows.Forms.MenuItem
        Me.M_Games_10x10 = New System.Windows.Forms.MenuItem
        Me.M_Game_Sep1 = New System.Windows.Forms.MenuItem
        Me.M_Game_SetBackground = New System.Windows.Forms.MenuItem
        Me.M_Game_LoadImage = New System.Windows.Forms.MenuItem
        Me.M_Game_Sep4 = New System.Windows.Forms.MenuItem
        Me.M_Game_Load = New System.Windows.Forms.MenuItem
        Me.M_Game_Save = New System.Windows.Forms.MenuItem
        Me.M_Games_Sep3 = New System.Windows.Forms.MenuItem
        Me.M_Game_Exit = New System.Windows.Forms.MenuItem
        Me.M_Help = New System.Windows.Forms.MenuItem
        Me.M_Help_Manual = New System.Windows.Forms.MenuItem
        Me.M_Help_License = New System.Windows.Forms.MenuItem
        Me.Pic_Game = New System.Windows.Forms.PictureBox
        Me.l_moves = New System.Windows.Forms.Label
        Me.L_Score = New System.Windows.Forms.ListView
        Me.c1 = New System.Windows.Forms.ColumnHeader
        Me.c2 = New System.Windows.Forms.ColumnHeader
        Me.c3 = New System.Windows.Forms.ColumnHeader
        Me.MROpen1 = New System.Windows.Forms.OpenFileDialog
        Me.MRSave1 = New System.Windows.Forms.SaveFileDialog
        Me.Pic_buf = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.t1 = New System.Windows.Forms.TabPage
        Me.t2 = New System.Windows.Forms.TabPage
        Me.t3 = New System.Windows.Forms.TabPage
        Me.t4 = New System.Windows.Forms.TabPage
        Me.Pic_Sample = New System.Windows.Forms.PictureBox
        Me.List_Files = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.b_update = New System.Windows.Forms.Button
        Me.b_background = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.t1.SuspendLayout()
        Me.t2.SuspendLayout()
        Me.t3.SuspendLayout()
        Me.t4.SuspendLayout()
        Me.SuspendLayout()
        '
        'M_MenuSq
        '
        Me.M_MenuSq.MenuItems.Add(Me.M_Game)
        Me.M_MenuSq.MenuItems.Add(Me.M_Help)
        '
        'M_Game
        '
        Me.M_Game.MenuItems.Add(Me.M_Game_New)
        Me.M_Game.MenuItems.Add(Me.M_Game_Sep1)
        Me.M_Game.MenuItems.Add(Me.M_Game_SetBackground)
        Me.M_Game.MenuItems.Add(Me.M_Game_LoadImage)
        Me.M_Game.MenuItems.Add(Me.M_Game_Sep4)
        Me.M_Game.MenuItems.Add(Me.M_Game_Load)
        Me.M_Game.MenuItems.Add(Me.M_Game_Save)
        Me.M_Game.MenuItems.Add(Me.M_Games_Sep3)
        Me.M_Game.MenuItems.Add(Me.M_Game_Exit)
        Me.M_Game.Text = "Game"
        '
        'M_Game_New
        '
        Me.M_Game_New.MenuItems.Add(Me.M_Games_3x3)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_4x4)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_5x5)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_6x6)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_7x7)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_8x8)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_9x9)
        Me.M_Game_New.MenuItems.Add(Me.M_Games_10x10)
        Me.M_Game_New.Text = "New Game"
        '
        'M_Games_3x3
        '
        Me.M_Games_3x3.Text = "3 x 3"
        '
        'M_Games_4x4
        '
        Me.M_Games_4x4.Text = "4 x 4"
        '
        'M_Games_5x5
        '
        Me.M_Games_5x5.Text = "5 x 5"
        '
        'M_Games_6x6
        '
        Me.M_Games_6x6.Text = "6 x 6"
        '
        'M_Games_7x7
        '
        Me.M_Games_7x7.Text = "7 x 7"
        '
        'M_Games_8x8
        '
        Me.M_Games_8x8.Text = "8 x 8"
        '
        'M_Games_9x9
        '
        Me.M_Games_9x9.Text = "9 x 9"
        '
        'M_Games_10x10
        '
        Me.M_Games_10x10.Text = "10 x 10"
        '
        'M_Game_Sep1
        '
        Me.M_Game_Sep1.Text = "-"
        '
        'M_Game_SetBackground
        '
        Me.M_Game_SetBackground.Checked = True
        Me.M_Game_SetBackground.Text = "Numeric Background"
        '
        'M_Game_LoadImage
        '
        Me.M_Game_LoadImage.Text = "Load Background Image"
        '
        'M_Game_Sep4
        '
        Me.M_Game_Sep4.Text = "-"
        '
        'M_Game_Load
        '
        Me.M_Game_Load.Text = "Load Game"
        '
        'M_Game_Save
        '
        Me.M_Game_Save.Text = "Save Game"
        '
        'M_Games_Sep3
        '
        Me.M_Games_Sep3.Text = "-"
        '
        'M_Game_Exit
        '
        Me.M_Game_Exit.Text = "Exit"
        '
        'M_Help
        '
        Me.M_Help.MenuItems.Add(Me.M_Help_Manual)
        Me.M_Help.MenuItems.Add(Me.M_Help_License)
        Me.M_Help.Text = "Help"
        '
        'M_Help_Manual
        '
        Me.M_Help_Manual.Text = "Manual"
        '
        'M_Help_License
        '
        Me.M_Help_License.Text = "License"
        '
        'Pic_Game
        '
        Me.Pic_Game.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic_Game.Location = New System.Drawing.Point(0, 0)
        Me.Pic_Game.Name = "Pic_Game"
        Me.Pic_Game.Size = New System.Drawing.Size(240, 221)
        Me.Pic_Game.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'l_moves
        '
        Me.l_moves.Location = New System.Drawing.Point(3, 3)
        Me.l_moves.Name = "l_moves"
        Me.l_moves.Size = New System.Drawing.Size(79, 18)
        Me.l_moves.Text = "Moves: 0"
        '
        'L_Score
        '
        Me.L_Score.Columns.Add(Me.c1)
        Me.L_Score.Columns.Add(Me.c3)
        Me.L_Score.Columns.Add(Me.c2)
        Me.L_Score.Dock = System.Windows.Forms.DockStyle.Fill
        Me.L_Score.Location = New System.Drawing.Point(0, 0)
        Me.L_Score.Name = "L_Score"
        Me.L_Score.Size = New System.Drawing.Size(240, 221)
        Me.L_Score.TabIndex = 2
        Me.L_Score.View = System.Windows.Forms.View.Details
        '
        'c1
        '
        Me.c1.Text = "Square"
        Me.c1.Width = 76
        '
        'c2
        '
        Me.c2.Text = "Date"
        Me.c2.Width = 69
        '
        'c3
        '
        Me.c3.Text = "Moves"
        Me.c3.Width = 69
        '
        'MRSave1
        '
        Me.MRSave1.Filter = "*.MRSQ|*.MRSQ"
        '
        'Pic_buf
        '
        Me.Pic_buf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic_buf.Location = New System.Drawing.Point(0, 0)
        Me.Pic_buf.Name = "Pic_buf"
        Me.Pic_buf.Size = New System.Drawing.Size(232, 218)
        Me.Pic_buf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(212, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 18)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Win"
        Me.Button1.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.t1)
        Me.TabControl1.Controls.Add(Me.t2)
        Me.TabControl1.Controls.Add(Me.t3)
        Me.TabControl1.Controls.Add(Me.t4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(0, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 244)
        Me.TabControl1.TabIndex = 6
        '
        't1
        '
        Me.t1.Controls.Add(Me.Pic_Game)
        Me.t1.Location = New System.Drawing.Point(0, 0)
        Me.t1.Name = "t1"
        Me.t1.Size = New System.Drawing.Size(240, 221)
        Me.t1.Text = "Game"
        '
        't2
        '
        Me.t2.Controls.Add(Me.Pic_buf)
        Me.t2.Location = New System.Drawing.Point(0, 0)
        Me.t2.Name = "t2"
        Me.t2.Size = New System.Drawing.Size(232, 218)
        Me.t2.Text = "Solution"
        '
        't3
        '
        Me.t3.Controls.Add(Me.L_Score)
        Me.t3.Location = New System.Drawing.Point(0, 0)
        Me.t3.Name = "t3"
        Me.t3.Size = New System.Drawing.Size(240, 221)
        Me.t3.Text = "Score"
        '
        't4
        '
        Me.t4.Controls.Add(Me.b_background)
        Me.t4.Controls.Add(Me.b_update)
        Me.t4.Controls.Add(Me.List_Files)
        Me.t4.Controls.Add(Me.Pic_Sample)
        Me.t4.Location = New System.Drawing.Point(0, 0)
        Me.t4.Name = "t4"
        Me.t4.Size = New System.Drawing.Size(240, 221)
        Me.t4.Text = "CALVINEX Images"
        '
        'Pic_Sample
        '
        Me.Pic_Sample.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic_Sample.Location = New System.Drawing.Point(3, 3)
        Me.Pic_Sample.Name = "Pic_Sample"
        Me.Pic_Sample.Size = New System.Drawing.Size(120, 120)
        Me.Pic_Sample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'List_Files
        '
        Me.List_Files.Columns.Add(Me.ColumnHeader1)
        Me.List_Files.Location = New System.Drawing.Point(124, 3)
        Me.List_Files.Name = "List_Files"
        Me.List_Files.Size = New System.Drawing.Size(113, 215)
        Me.List_Files.TabIndex = 3
        Me.List_Files.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "FileName"
        Me.ColumnHeader1.Width = 87
        '
        'b_update
        '
        Me.b_update.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.b_update.Location = New System.Drawing.Point(6, 126)
        Me.b_update.Name = "b_update"
        Me.b_update.Size = New System.Drawing.Size(112, 25)
        Me.b_update.TabIndex = 4
        Me.b_update.Text = "Reload List"
        '
        'b_background
        '
        Me.b_background.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.b_background.Location = New System.Drawing.Point(6, 157)
        Me.b_background.Name = "b_background"
        Me.b_background.Size = New System.Drawing.Size(112, 25)
        Me.b_background.TabIndex = 5
        Me.b_background.Text = "Set Background"
        '
        'MRMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.l_moves)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.M_MenuSq
        Me.Name = "MRMain"
        Me.Text = "CALVINEX Square 1.5"
        Me.TabControl1.ResumeLayout(False)
        Me.t1.ResumeLayout(False)
        Me.t2.ResumeLayout(False)
        Me.t3.ResumeLayout(False)
        Me.t4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
