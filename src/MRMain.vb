''' <summary>
''' Runs a sliding-tile puzzle in which SQ holds the piece number at each cell and the value
''' Value_Max marks the one empty cell. Pic_buf holds the source picture, either a generated
''' numbered grid or a chosen image. Game_BMP is a working copy shown in Pic_Game, and each cell
''' copies into it the slice of the source picture where its piece belongs. new_Game sizes and
''' scrambles the grid. Clicks reach Change_Cell, which swaps a piece with an adjacent empty cell,
''' after which Draw_Single_Cell checks for a win and records the score. MovesX counts moves, and -1
''' marks a finished game.
''' </summary>
Public Class MRMain

    Private Sub M_Game_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Game_Exit.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Working bitmap and its Graphics that every cell is painted onto; Reset_Game_image must run
    ''' before any Draw_all_Cell because Game_OBJ is used there without a check.
    ''' </summary>
    Dim Game_BMP As Bitmap
    Dim Game_OBJ As Graphics
    ''' <summary>
    ''' Disposes the previous bitmap and Graphics before replacing them, so repeated picture changes
    ''' do not pile up GDI objects; the copy keeps Pic_buf's picture unchanged, which matters
    ''' because every cell copies its slice from it.
    ''' </summary>
    Public Sub Reset_Game_image()
        If Game_OBJ IsNot Nothing Then Game_OBJ.Dispose()
        If Game_BMP IsNot Nothing Then Game_BMP.Dispose()
        Game_BMP = Pic_buf.Image.Clone
        Game_OBJ = Graphics.FromImage(Game_BMP)
        Pic_Game.Image = Game_BMP
    End Sub
    ''' <summary>
    ''' The background flag is set before new_Game so that new_Game builds the numbered picture and
    ''' creates Game_OBJ before anything draws; the score list is filled first because a win writes
    ''' into L_Score.
    ''' </summary>
    Private Sub MRMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Get_files_images()
        MRScore.Create_Score()
        MRScore.Get_Score(L_Score)
        Me.M_Game_SetBackground.Checked = True
        new_Game(5)
        Draw_all_Cell()
        Check_lic()
    End Sub
    ''' <summary>
    ''' Check_shareware is read as 0 for expired, -1 for activated and any other value as days left;
    ''' on expiry the license dialog is shown and the program exits unless the check then returns
    ''' -1.
    ''' </summary>
    Sub Check_lic()
        If MRLicense.Check_shareware = 0 Then
            MsgBox("Shareware period expired!!!!", MsgBoxStyle.Critical, "CALVINEX Square!!!")
            Dim MRlic_Frm As New MRLicense_Frm
            MRlic_Frm.ShowDialog()
            If MRLicense.Check_shareware <> -1 Then
                ' Posted, so that the exit comes once the form has finished loading.
                Me.BeginInvoke(New MethodInvoker(AddressOf Application.Exit))
            End If
        Else
            If MRLicense.Check_shareware <> -1 Then
                MsgBox("Shareware version, you have " & MRLicense.Check_shareware & " days left!!!!", MsgBoxStyle.Information, "CALVINEX Square")
            End If
        End If
    End Sub
    ''' <summary>
    ''' SQ_Size is the highest index, one less than the side length, so a 4x4 game has SQ_Size 3 and
    ''' loops run 0 to 3.
    ''' </summary>
    Dim SQ_Size As Integer
    ''' <summary>
    ''' Side length squared, e.g. 16 for 4x4; it is both the number of the last piece and the marker
    ''' of the empty cell.
    ''' </summary>
    Dim Value_Max As Integer
    ''' <summary>
    ''' Indexed SQ(column, row); the bounds 0 to 9 allow at most a 10x10 game.
    ''' </summary>
    Dim SQ(9, 9) As Integer
    Dim Empty_X, Empty_Y As Integer
    ''' <summary>
    ''' Numbers cells row by row, so a 3x3 board gets 1,2,3 / 4,5,6 / 7,8,9, with 9 (the empty
    ''' marker) at the bottom-right; this is the layout Check_win expects.
    ''' </summary>
    Sub Reset_Square()
        Dim A As Integer = 0
        For y As Integer = 0 To SQ_Size
            For x As Integer = 0 To SQ_Size
                A += 1
                SQ(x, y) = A
            Next
        Next
        Empty_X = SQ_Size
        Empty_Y = SQ_Size
    End Sub
    ''' <summary>
    ''' Paints a 400x400 numbered picture into Pic_buf that serves as the source for every tile;
    ''' position k is drawn with the label k, so piece k shows its own number wherever it moves.
    ''' </summary>
    Sub Draw_Number_Cells()
        Dim number As Integer = 0
        Dim col1 As Integer = 0
        Dim center As StringFormat
        center = New StringFormat()
        center.Alignment = StringAlignment.Center
        center.LineAlignment = StringAlignment.Center
        Dim bmp As New Bitmap(400, 400, Imaging.PixelFormat.Format24bppRgb)
        Pic_buf.Image = bmp

        Dim sizex As Double
        Dim sizey As Double

        ' Cell size as a fraction, e.g. 400 / 3 = 133.33 pixels for 3x3; positions are rounded per
        ' cell with CInt.
        sizex = Pic_buf.Image.Width / (SQ_Size + 1)
        sizey = Pic_buf.Image.Height / (SQ_Size + 1)

        Dim font_size As Integer
        Dim g As Graphics = Graphics.FromImage(Pic_buf.Image)
        number = 0
        For y As Integer = 0 To SQ_Size
            For x As Integer = 0 To SQ_Size
                ' Only the row term is scaled, then x + 1 is added; for 4x4, 200 / 16 = 12.5, so
                ' cell x=1, y=2 gives 50 + 12.5 * 8 + 2 = 152, capped at 255 below.
                col1 = CInt(50 + (200 / Value_Max * (y * (SQ_Size + 1)) + (x + 1)))
                If col1 > 255 Then
                    col1 = 255
                End If


                Dim PX1 As Integer = CInt(x * sizex)
                Dim PY1 As Integer = CInt(y * sizey)
                number += 1
                ' The last position is the empty cell's home and is drawn grey without a number;
                ' it appears only once the game is won, since Draw_all_Cell paints the empty cell
                ' black until then.
                If number <> Value_Max Then
                    ' Red when SQ holds that position's own number at draw time, blue otherwise;
                    ' new_Game calls this right after Reset_Square, so a new game's picture is all
                    ' red.
                    If number = SQ(x, y) Then
                        g.FillRectangle(New SolidBrush(Color.FromArgb(col1, 0, 0)), PX1, PY1 _
                               , CInt(sizex), CInt(sizey))
                    Else
                        g.FillRectangle(New SolidBrush(Color.FromArgb(0, 0, col1)), PX1, PY1 _
                               , CInt(sizex), CInt(sizey))
                    End If
                    ' Draws four nested outlines inset by 0, 3, 6 and 9 pixels to give each tile a
                    ' framed edge.
                    For i As Integer = 0 To 9 Step 3
                        g.DrawRectangle(New Pen(Color.Black), PX1 + i, PY1 + i,
                                            CInt(sizex - (i * 2)),
                                            CInt(sizey - (i * 2)))

                    Next
                    Dim s As String = number

                    ' The font shrinks as the grid grows; sizes are set only for SQ_Size 2 to 9,
                    ' and any other size keeps the previous value of font_size.
                    Select Case SQ_Size
                        Case 2
                            font_size = 40
                        Case 3
                            font_size = 26
                        Case 4
                            font_size = 20
                        Case 5
                            font_size = 16
                        Case 6
                            font_size = 12
                        Case 7
                            font_size = 10
                        Case 8
                            font_size = 9
                        Case 9
                            font_size = 7
                    End Select

                    g.DrawString(s, New Font("Arial", font_size, FontStyle.Bold), New SolidBrush(Color.Yellow),
                    New RectangleF(PX1, PY1, CSng(sizex), CSng(sizey)), center)
                Else
                    g.FillRectangle(New SolidBrush(Color.Gray), PX1 + 2, PY1 + 2 _
                       , CInt(sizex - 4), CInt(sizey - 4))
                    g.DrawRectangle(New Pen(Color.Black), PX1 + 2, PY1 + 2,
                                        CInt(sizex - 4),
                                        CInt(sizey - 4))
                End If
            Next
        Next
        g.Dispose()
        Pic_buf.Invalidate()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole board: for each cell it takes the piece there, finds that piece's home
    ''' position in the source picture, and copies that slice into the cell.
    ''' </summary>
    Sub Draw_all_Cell()
        Dim valor As Integer
        ' Sizes come from the source picture, which has the same dimensions as Game_BMP because
        ' Game_BMP is cloned from it.
        Dim sizex As Double = Pic_buf.Image.Width / (SQ_Size + 1)
        Dim sizey As Double = Pic_buf.Image.Height / (SQ_Size + 1)

        ' Clearing first means no pixels from the previous layout or size survive in rounding
        ' gaps.
        Game_OBJ.Clear(Color.Black)

        Dim y1, x1 As Integer

        For Y As Integer = 0 To SQ_Size
            For X As Integer = 0 To SQ_Size
                valor = SQ(X, Y)
                ' Once the game is won (MovesX = -1) the empty cell shows its piece, so the whole
                ' picture stands.
                If Value_Max = valor And MovesX <> -1 Then
                    Game_OBJ.FillRectangle(New SolidBrush(Color.Black), CInt((X) * sizex), _
                     CInt(Y * sizey), CInt(sizex + 1), CInt(sizey + 1))
                Else
                    valor -= 1
                    ' Home row and column of the piece: for 4x4, piece 7 gives valor 6, row 6 \ 4
                    ' = 1 and column 6 mod 4 = 2.
                    y1 = (Int(valor / (SQ_Size + 1)))
                    x1 = ((valor Mod (SQ_Size + 1)))
                    ' The slice is one pixel wider and taller than a cell so rounding does not
                    ' leave gaps between neighbouring cells.
                    Dim r As Rectangle = New Rectangle(CInt(x1 * sizex), CInt(y1 * sizey), CInt(sizex + 1), CInt(sizey + 1))
                    Game_OBJ.DrawImage(Pic_buf.Image, CInt((X) * sizex), CInt(Y * sizey), r, GraphicsUnit.Pixel)
                End If
            Next
        Next

        Pic_Game.Image = Game_BMP
        Pic_Game.Invalidate()
        ' With MovesX at -1 the label keeps showing the last count.
        If MovesX >= 0 Then
            l_moves.Text = "Moves: " & MovesX
        End If

    End Sub
    ''' <summary>
    ''' Redraws one cell the same way Draw_all_Cell does; the loops only locate (xo, yo), so
    ''' coordinates outside the grid draw nothing, and each call also runs the win check.
    ''' </summary>
    Sub Draw_Single_Cell(ByVal xo As Integer, ByVal yo As Integer)
        Dim valor As Integer
        Dim sizex As Double = Pic_buf.Image.Width / (SQ_Size + 1)
        Dim sizey As Double = Pic_buf.Image.Height / (SQ_Size + 1)

        Dim y1, x1 As Integer
        For y As Integer = 0 To SQ_Size
            For x As Integer = 0 To SQ_Size
                If xo = x And yo = y Then
                    valor = SQ(x, y)
                    If Value_Max = valor And MovesX <> -1 Then
                        Game_OBJ.FillRectangle(New SolidBrush(Color.Black), CInt((x) * sizex), _
                         CInt(y * sizey), CInt(sizex + 1), CInt(sizey + 1))
                    Else
                        valor -= 1
                        y1 = (Int(valor / (SQ_Size + 1)))
                        x1 = ((valor Mod (SQ_Size + 1)))
                        Dim r As Rectangle = New Rectangle(CInt(x1 * sizex), CInt(y1 * sizey), CInt(sizex + 1), CInt(sizey + 1))
                        Game_OBJ.DrawImage(Pic_buf.Image, CInt(x * sizex), CInt(y * sizey), r, GraphicsUnit.Pixel)
                    End If
                End If
            Next
        Next
        Pic_Game.Image = Game_BMP
        Pic_Game.Invalidate()
        If MovesX >= 0 Then
            l_moves.Text = "Moves: " & MovesX
        End If
        ' A win counts only once a move has been made, so a solved board that was never moved does
        ' not score. MovesX = -1 then marks the game as finished, which shows the whole picture and
        ' makes the next click offer a new game instead of moving.
        If Check_win() And MovesX > 0 Then
            ' The count is kept before MovesX is overwritten, because MRSave_Score needs the real
            ' number.
            Dim save As Integer = MovesX
            MovesX = -1
            Draw_all_Cell()
            MRSave_Score(save)
        End If
    End Sub


    ''' <summary>
    ''' The hit test uses the control's size, not the picture's, so cells map onto the displayed
    ''' area.
    ''' </summary>
    Private Sub Pic_Game_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic_Game.MouseDown
        If MovesX = -1 Then
            If MessageBox.Show("Do you want to play a new game?", "CALVINEX Square", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' SQ_Size + 1 is the current side length, so the new game keeps the same size.
                new_Game(SQ_Size + 1)
            End If
        Else
            ' E.g. a 400-pixel control with a 4x4 game gives 100 pixels per cell, and a click at X
            ' = 250 falls in column 2.
            Dim sizex As Double = Pic_Game.Width / (SQ_Size + 1)
            Dim sizey As Double = Pic_Game.Height / (SQ_Size + 1)
            Dim px, py As Integer
            ' The strict < and > tests mean a click exactly on a cell border hits no cell.
            For x As Integer = 0 To SQ_Size
                For y As Integer = 0 To SQ_Size
                    px = CInt(x * sizex)
                    py = CInt(y * sizey)
                    If e.X > px And e.X < px + sizex And e.Y > py And e.Y < py + sizey Then
                        Change_Cell(x, y)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Zero at the start of a game, raised by one per slide, and -1 once the game is won.
    ''' </summary>
    Dim MovesX As Integer
    ''' <summary>
    ''' Slides the clicked piece into the empty cell if that cell is directly left, right, above or
    ''' below; a click on the empty cell or on a cell with no empty neighbour changes nothing.
    ''' </summary>
    Public Sub Change_Cell(ByVal x1 As Integer, ByVal y1 As Integer)
        ' Coordinates outside the grid are ignored.
        If x1 >= 0 And x1 <= SQ_Size And y1 >= 0 And y1 <= SQ_Size Then
            If SQ(x1, y1) = Value_Max Then
                Exit Sub
            End If
            If x1 > 0 Then
                If SQ(x1 - 1, y1) = Value_Max Then
                    SQ(x1 - 1, y1) = SQ(x1, y1)
                    SQ(x1, y1) = Value_Max
                    ' After the swap the empty cell is where the piece was clicked.
                    Empty_X = x1
                    Empty_Y = y1
                    MovesX += 1
                    ' If the first redraw finds a win it sets MovesX to -1, so the win check in
                    ' the second redraw cannot score a second time.
                    Draw_Single_Cell(x1, y1)
                    Draw_Single_Cell(x1 - 1, y1)
                End If
            End If
            If x1 < SQ_Size Then
                If SQ(x1 + 1, y1) = Value_Max Then
                    SQ(x1 + 1, y1) = SQ(x1, y1)
                    SQ(x1, y1) = Value_Max
                    Empty_X = x1
                    Empty_Y = y1
                    MovesX += 1
                    Draw_Single_Cell(x1, y1)
                    Draw_Single_Cell(x1 + 1, y1)
                End If
            End If
            If y1 > 0 Then
                If SQ(x1, y1 - 1) = Value_Max Then
                    SQ(x1, y1 - 1) = SQ(x1, y1)
                    SQ(x1, y1) = Value_Max
                    Empty_X = x1
                    Empty_Y = y1
                    MovesX += 1
                    Draw_Single_Cell(x1, y1)
                    Draw_Single_Cell(x1, y1 - 1)
                End If
            End If
            If y1 < SQ_Size Then
                If SQ(x1, y1 + 1) = Value_Max Then
                    SQ(x1, y1 + 1) = SQ(x1, y1)
                    SQ(x1, y1) = Value_Max
                    Empty_X = x1
                    Empty_Y = y1
                    MovesX += 1
                    Draw_Single_Cell(x1, y1)
                    Draw_Single_Cell(x1, y1 + 1)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Compares against the row-by-row order of Reset_Square without stopping early; a win
    ''' therefore also needs the empty cell back at the bottom-right.
    ''' </summary>
    Function Check_win() As Boolean
        Dim A As Integer = 0
        Dim Ok As Boolean = True
        For y As Integer = 0 To SQ_Size
            For x As Integer = 0 To SQ_Size
                A += 1
                If SQ(x, y) <> A Then
                    Ok = False
                End If
            Next
        Next
        Return Ok
    End Function
    ''' <summary>
    ''' Clears every cell to 0 and fixes the empty cell at the bottom-right. It then places values
    ''' Value_Max - 1 down to 1 on random cells that are still 0. The search starts on the occupied
    ''' corner, which forces at least one random draw. CInt(Rnd() * SQ_Size) rounds, so indexes 0
    ''' and SQ_Size are drawn about half as often as the others. With the empty cell in its corner,
    ''' only an even count of pairs out of order can be slid back into order, so an odd deal swaps
    ''' its first two tiles.
    ''' </summary>
    Sub Scramble()
        Dim A As Integer = 0
        For x As Integer = 0 To SQ_Size
            For y As Integer = 0 To SQ_Size
                SQ(x, y) = 0
            Next
        Next
        SQ(SQ_Size, SQ_Size) = Value_Max
        Empty_X = SQ_Size
        Empty_Y = SQ_Size
        A = Value_Max - 1
        Dim Cell_X, Cell_Y As Integer
        Do While A >= 1
            Cell_X = SQ_Size
            Cell_Y = SQ_Size
            Do While SQ(Cell_X, Cell_Y) <> 0
                Cell_X = CInt(Rnd() * SQ_Size)
                Cell_Y = CInt(Rnd() * SQ_Size)
            Loop
            SQ(Cell_X, Cell_Y) = A
            A -= 1
        Loop
        ' The placement loop ends with A at 0, so A is reused here to count pairs out of order
        ' among the first Value_Max - 1 positions, leaving out the corner that holds the empty
        ' cell.
        For i As Integer = 0 To Value_Max - 2
            For j As Integer = i + 1 To Value_Max - 2
                ' Position index i maps row by row onto the grid; for 3x3, i = 4 is column 1, row
                ' 1.
                If SQ(i Mod (SQ_Size + 1), i \ (SQ_Size + 1)) > SQ(j Mod (SQ_Size + 1), j \ (SQ_Size + 1)) Then A += 1
            Next
        Next
        ' Swapping two tiles changes the count of out-of-order pairs by an odd number, which turns
        ' an odd count even.
        If A Mod 2 = 1 Then
            A = SQ(0, 0)
            SQ(0, 0) = SQ(1, 0)
            SQ(1, 0) = A
        End If
        Draw_all_Cell()
    End Sub

    ''' <summary>
    ''' Repaints the board whenever the form regains focus, e.g. after a dialog closes.
    ''' </summary>
    Private Sub MRMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Draw_all_Cell()
    End Sub
    ''' <summary>
    ''' tiles is the side length, e.g. 4 gives SQ_Size 3 and Value_Max 16; the menus pass 3 to 10,
    ''' which fits SQ.
    ''' </summary>
    Sub new_Game(ByVal tiles As Integer)
        SQ_Size = tiles - 1
        Value_Max = tiles * tiles

        Reset_Square()
        ' With a chosen image in use, Pic_buf and Game_BMP are kept and the same image is simply
        ' cut into the new number of cells.
        If Me.M_Game_SetBackground.Checked = True Then
            Draw_Number_Cells()
            Reset_Game_image()
        End If


        Draw_all_Cell()
        ' Moves are zeroed before scrambling so the label drawn by Scramble shows 0.
        MovesX = 0
        Scramble()
        Draw_all_Cell()
    End Sub
    Private Sub M_Games_3x3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_3x3.Click
        new_Game(3)
    End Sub

    Private Sub M_Games_4x4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_4x4.Click
        new_Game(4)
    End Sub

    Private Sub M_Games_5x5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_5x5.Click
        new_Game(5)
    End Sub

    Private Sub M_Games_6x6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_6x6.Click
        new_Game(6)
    End Sub

    Private Sub M_Games_7x7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_7x7.Click
        new_Game(7)
    End Sub

    Private Sub M_Games_8x8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_8x8.Click
        new_Game(8)
    End Sub

    Private Sub M_Games_9x9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_9x9.Click
        new_Game(9)
    End Sub

    Private Sub M_Games_10x10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Games_10x10.Click
        new_Game(10)
    End Sub
    ''' <summary>
    ''' Looks for the score row whose first column reads e.g. "4x4"; column 1 holds the best move
    ''' count and column 2 its date. Only a strictly lower count is a record, and the list is saved
    ''' only then; if no row matches the size, no message is shown.
    ''' </summary>
    Sub MRSave_Score(ByVal moves As Integer)
        Dim best As Integer = 0
        Dim Square, Size_Text As String
        Dim Size As Integer = SQ_Size + 1
        Dim New_Record As Boolean = False
        For i As Integer = 0 To L_Score.Items.Count - 1
            Square = L_Score.Items(i).Text
            Size_Text = Size & "x" & Size
            If Square = Size_Text Then
                best = CInt(L_Score.Items(i).SubItems(1).Text)
                If best > moves Then
                    L_Score.Items(i).SubItems(1).Text = moves
                    L_Score.Items(i).SubItems(2).Text = Date.Today().ToShortDateString()
                    MsgBox("NEW RECORD!!!!! Contratulations!!! You finished in " & moves & " moves ")
                    New_Record = True
                Else
                    MsgBox("Contratulations!!! You finished in " & moves & " moves ")
                End If
            End If
        Next
        If New_Record Then
            MRScore.Save_Score(L_Score)
        End If

    End Sub

    Private Sub M_Game_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Game_Save.Click
        If MRSave1.ShowDialog = DialogResult.OK Then
            Save_Game(MRSave1.FileName)

        End If
    End Sub
    ''' <summary>
    ''' File layout: the header line, then "Size: n", then "Moves: m", then n lines of
    ''' pipe-separated values, one per row. An error is told in a message. A game saved after a win
    ''' stores Moves: -1 and loads as finished.
    ''' </summary>
    Public Sub Save_Game(ByVal filename1 As String)
        Try
            If IO.File.Exists(filename1) Then
                IO.File.Delete(filename1)
            End If
            Dim sw As New IO.StreamWriter(filename1)
            sw.WriteLine("CALVINEX Square 1.0")
            sw.WriteLine("Size: " & SQ_Size + 1)
            sw.WriteLine("Moves: " & MovesX)
            Dim text As String
            Dim x, y As Integer
            text = ""
            For y = 0 To SQ_Size
                For x = 0 To SQ_Size
                    ' The first value has no leading separator, so a row reads e.g. "1|2|3".
                    If x = 0 Then
                        text = CStr(SQ(x, y))
                    Else
                        text &= "|" & SQ(x, y)
                    End If
                Next
                sw.WriteLine(text)
            Next
            sw.Close()
        Catch ex As Exception
            MsgBox("Error saving file " & filename1)
        End Try
    End Sub

    Private Sub M_Game_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Game_Load.Click
        ' The open dialog is shared with the image loader, so its filter is set again on each use.
        MROpen1.Filter = "*.MRSQ|*.MRSQ"
        If MROpen1.ShowDialog = DialogResult.OK Then
            ' Load_Game does not redraw, so the board is repainted here, from a numbered picture
            ' drawn again for the loaded size.
            Load_Game(MROpen1.FileName)
            If Me.M_Game_SetBackground.Checked Then Draw_Number_Cells()
            Draw_all_Cell()
        End If
    End Sub
    Public Sub Load_Game(ByVal filename1 As String)
        ' A file that breaks off or doesn't fit leaves the game as it was.
        Dim Old_SQ As Integer(,) = SQ.Clone
        Dim Old_Size As Integer = SQ_Size, Old_Max As Integer = Value_Max, Old_Moves As Integer = MovesX
        Dim sr As IO.StreamReader = Nothing
        Try

            If Not IO.File.Exists(filename1) Then
                MsgBox("Error loading file" & filename1)
                Exit Sub
            End If
            sr = New IO.StreamReader(filename1)
            Dim text As String
            Dim x As Integer
            Dim y As Integer
            Dim values() As String
            text = sr.ReadLine
            ' A wrong header exits before any state changes; the Finally block still closes the
            ' reader.
            If text <> "CALVINEX Square 1.0" Then
                MsgBox("This is not a compatible file with CALVINEX Square 1.0")
                Exit Sub
            End If
            text = sr.ReadLine
            ' Drops the six characters of "Size: ", so "Size: 4" leaves "4".
            text = text.Remove(0, 6)
            SQ_Size = CInt(text)
            ' Value_Max is computed from the side length before SQ_Size is lowered to the highest
            ' index: 4 gives 16 and 3.
            Value_Max = SQ_Size * SQ_Size
            SQ_Size -= 1

            text = sr.ReadLine
            ' Drops the seven characters of "Moves: ".
            text = text.Remove(0, 7)
            MovesX = CInt(text)
            For y = 0 To SQ_Size
                text = sr.ReadLine
                ' A row with fewer values than columns, or a size above 10, throws, and the Catch
                ' block restores the previous game.
                values = text.Split("|"c)
                For x = 0 To SQ_Size
                    SQ(x, y) = CInt(values(x))
                Next
            Next
            sr.Close()
        Catch ex As Exception
            SQ = Old_SQ
            SQ_Size = Old_Size
            Value_Max = Old_Max
            MovesX = Old_Moves
            MsgBox("Error loading file" & filename1)
        Finally
            ' Runs on every path, including the early exit after a bad header.
            If sr IsNot Nothing Then sr.Close()
        End Try

    End Sub

    Private Sub M_Help_License_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Help_License.Click
        ' -1 is the activated state returned by Check_shareware.
        If MRLicense.Check_shareware = -1 Then

            MsgBox("Software activated!!")
        Else
            Dim MRlic_Frm As New MRLicense_Frm
            MRlic_Frm.ShowDialog()
            Check_lic()
        End If

    End Sub

    Private Sub M_Help_Manual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Help_Manual.Click
        Dim Frm_H As New Frm_Help

        Frm_H.ShowDialog()
    End Sub

    ''' <summary>
    ''' The chosen picture becomes the source that tiles are cut from, at whatever size it has;
    ''' unchecking the background keeps new_Game from replacing it with a numbered picture.
    ''' </summary>
    Private Sub M_Game_LoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Game_LoadImage.Click
        MROpen1.Filter = "*.jpg|*.jpg"
        If MROpen1.ShowDialog = DialogResult.OK Then
            Pic_buf.Image = New Bitmap(MROpen1.FileName)
            Me.M_Game_SetBackground.Checked = False
            Reset_Game_image()
            Draw_all_Cell()
        End If
    End Sub

    ''' <summary>
    ''' Puts every piece in its home cell without changing MovesX; the win check is not run because
    ''' it happens only in Draw_Single_Cell.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim A As Integer = 0
        For y As Integer = 0 To SQ_Size
            For x As Integer = 0 To SQ_Size
                A += 1
                SQ(x, y) = A
            Next
        Next
        Draw_all_Cell()
    End Sub

    ''' <summary>
    ''' Rebuilds the numbered picture for the current size and makes it the source again, then
    ''' repaints the current layout.
    ''' </summary>
    Private Sub M_Game_SetBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M_Game_SetBackground.Click
        Me.M_Game_SetBackground.Checked = True
        Draw_Number_Cells()
        Reset_Game_image()
        Draw_all_Cell()
    End Sub
    ''' <summary>
    ''' Fills List_Files with the names of the files in the images folder beside the executable; the
    ''' folder prefix is cut from each full path, and Directory.GetFiles throws if the folder is
    ''' missing.
    ''' </summary>
    Sub Get_files_images()
        Dim basedir As String
        basedir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        basedir &= "/images/"
        List_Files.Items.Clear()
        Dim file As String
        Dim files() As String = System.IO.Directory.GetFiles(basedir)
        Dim file_name As String
        For Each file In files
            file_name = file.Remove(0, basedir.Length)
            List_Files.Items.Add(New ListViewItem(file_name))
        Next
    End Sub

    Private Sub b_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_update.Click
        Get_files_images()

    End Sub

    ''' <summary>
    ''' Uses the first selected name and makes that file the source picture, as
    ''' M_Game_LoadImage_Click does.
    ''' </summary>
    Private Sub b_background_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_background.Click
        If List_Files.SelectedIndices.Count > 0 Then
            Dim file As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            file &= "/images/" & List_Files.Items(List_Files.SelectedIndices(0)).Text
            Pic_buf.Image = New Bitmap(file)
            Me.M_Game_SetBackground.Checked = False
            Reset_Game_image()
            Draw_all_Cell()
        Else
            MsgBox("Select a image in the list", MsgBoxStyle.Information, "CALVINEX Square")
        End If
    End Sub

    ''' <summary>
    ''' Only previews the selected image; the game's picture is unchanged until b_background is
    ''' clicked.
    ''' </summary>
    Private Sub List_Files_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List_Files.SelectedIndexChanged
        If List_Files.SelectedIndices.Count > 0 Then
            Dim file As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            file &= "/images/" & List_Files.Items(List_Files.SelectedIndices(0)).Text
            Pic_Sample.Image = New Bitmap(file)
        End If
    End Sub
End Class
