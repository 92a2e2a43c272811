''' <summary>
''' Drives MRMain as a player would: menus through PerformClick, board clicks through Click_Cell,
''' and its private SQ, SQ_Size and MovesX read and set by reflection. Each test opens a Dialogs
''' before Start, so every modal dialog is answered and counted in Seen; start itself shows one. SQ
''' is indexed (column, row) and SQ_Size is its last index, so 4 means 5x5, and the empty cell holds
''' the highest value, 25 on 5x5. Save and load tests use a file in the temp folder and the
''' blank.jpg beside the program.
''' </summary>
Public Class MRMainTests
    <Fact>
    Public Sub Start_shows_scrambled_5x5_board_images_scores_and_trial_message()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Assert.Equal(4, CInt(Field(f, "SQ_Size")))
            ' Sorted, the cells must be exactly 1 to 25: each value once, the empty cell included.
            Assert.Equal(Enumerable.Range(1, 25), Cells(f).OrderBy(Function(v) v))
            Assert.False(f.Check_win())
            Assert.Equal("Moves: 0", f.l_moves.Text)
            Assert.Contains("blank.jpg", f.List_Files.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' The eight rows follow Create_Score's 3x3 to 10x10 lines, in file order.
            Assert.Equal({"3x3", "4x4", "5x5", "6x6", "7x7", "8x8", "9x9", "10x10"}, f.L_Score.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            Assert.Equal(1, d.Seen.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub New_game_menu_deals_a_scrambled_board_of_that_size_with_no_moves()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            ' A move made first, so the check below shows that the new game puts the count back to
            ' 0.
            Click_Cell(f, 3, 4)
            f.M_Games_3x3.PerformClick()
            Assert.Equal(2, CInt(Field(f, "SQ_Size")))
            Assert.Equal(Enumerable.Range(1, 9), Cells(f).OrderBy(Function(v) v))
            Assert.Equal("Moves: 0", f.l_moves.Text)
            ' With the empty cell in its corner, only an even count of pairs out of order can be
            ' slid back into order.
            For deal As Integer = 1 To 20
                f.M_Games_3x3.PerformClick()
                ' Take(8) leaves out the last cell, the empty corner; each tile counts the later
                ' smaller ones, so 2,1,3,4,5,6,8,7 gives 1 + 1 = 2, even.
                Dim tiles As List(Of Integer) = Cells(f).Take(8).ToList()
                Assert.Equal(0, tiles.Select(Function(v, i) tiles.Skip(i + 1).Count(Function(w) w < v)).Sum() Mod 2)
            Next
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Click_beside_the_empty_cell_moves_the_tile_and_counts_a_move()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Dim before As Integer(,) = Board(f)
            ' The start board has its empty cell in the corner (4, 4), so the tile at (4, 3) above
            ' it slides down and 25 takes its place.
            Click_Cell(f, 4, 3)
            Assert.Equal(before(4, 3), Board(f)(4, 4))
            Assert.Equal(25, Board(f)(4, 3))
            Assert.Equal("Moves: 1", f.l_moves.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Click_on_the_empty_cell_or_away_from_it_changes_nothing()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Dim before As Integer(,) = Board(f)
            ' (4, 4) is the empty cell itself, (2, 4) lies two columns from it and (3, 3) is
            ' diagonal to it, so none of them slides.
            Click_Cell(f, 4, 4)
            Click_Cell(f, 2, 4)
            Click_Cell(f, 3, 3)
            Assert.Equal(before, Board(f))
            Assert.Equal("Moves: 0", f.l_moves.Text)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Lays the board of the current size one move from solved (the last tile and the empty cell
    ''' swapped), with moves - 1 made, and makes the last move.
    ''' </summary>
    Sub Win_In(ByVal f As MRMain, ByVal moves As Integer)
        Dim size As Integer = Field(f, "SQ_Size")
        ' Field returns the form's own array, not Board's copy, so the edits below change the live
        ' board.
        Dim sq As Integer(,) = Field(f, "SQ")
        f.Reset_Square()
        ' On 5x5, after Reset_Square, (3, 4) takes 25, the empty value, and (4, 4) becomes 24;
        ' clicking (4, 4) slides 24 left, solving the board on move number moves.
        sq(size - 1, size) = sq(size, size)
        sq(size, size) -= 1
        Set_Field(f, "MovesX", moves - 1)
        Click_Cell(f, size, size)
    End Sub

    <Fact>
    Public Sub Win_with_fewer_moves_is_kept_as_record_and_next_click_offers_a_new_game()
        ' With no file the rows start at Create_Score's Integer.MaxValue moves, which 7 beats.
        IO.File.Delete(MRScore.Score_File)
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Win_In(f, 7)
            Dim today As String = Date.Today.ToShortDateString()
            ' After a win MovesX holds -1 until a click on any cell deals a new game, shown below
            ' by 0 and an unsolved board.
            Assert.Equal(-1, CInt(Field(f, "MovesX")))
            ' Save_Score writes the row as size, moves and the short date joined by "|".
            Assert.Contains("5x5|7|" & today, IO.File.ReadAllLines(MRScore.Score_File))
            Assert.Equal(Enumerable.Range(1, 25), Cells(f).OrderBy(Function(v) v))
            Click_Cell(f, 0, 0)
            Assert.Equal(0, CInt(Field(f, "MovesX")))
            Assert.False(f.Check_win())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Scores_are_listed_under_Square_Moves_Date_and_kept_after_a_restart()
        IO.File.Delete(MRScore.Score_File)
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Assert.Equal({"Square", "Moves", "Date"}, f.L_Score.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            Win_In(f, 7)
            f.Close()
            f = Start()
            ' Items(2) is the 5x5 row, third after 3x3 and 4x4, read back from the file by the new
            ' window.
            Assert.Equal({"5x5", "7", Date.Today.ToShortDateString()}, f.L_Score.Items(2).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Win_that_ties_the_record_is_not_kept()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            ' Only the list is edited; the file keeps its own 3x3 row, so the file must come out
            ' unchanged as well.
            f.L_Score.Items(0).SubItems(1).Text = "7"
            f.L_Score.Items(0).SubItems(2).Text = "earlier"
            Dim file As String() = IO.File.ReadAllLines(MRScore.Score_File)
            f.M_Games_3x3.PerformClick()
            ' Seven moves tie the record of 7 set above.
            Win_In(f, 7)
            Assert.Equal(-1, CInt(Field(f, "MovesX")))
            Assert.Equal("earlier", f.L_Score.Items(0).SubItems(2).Text)
            Assert.Equal(file, IO.File.ReadAllLines(MRScore.Score_File))
            f.Close()
        End Using
    End Sub
End Class

Public Class MRMainFileTests
    Shared ReadOnly Saved As String = IO.Path.Combine(IO.Path.GetTempPath(), "MRSquare.Tests.MRSQ")
    Shared ReadOnly Image_File As String = IO.Path.GetDirectoryName(GetType(MRMain).Assembly.Location) & "/images/blank.jpg"

    <Fact>
    Public Sub Save_game_menu_writes_header_size_moves_and_one_row_a_line()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.M_Games_3x3.PerformClick()
            Click_Cell(f, 1, 2)
            IO.File.Delete(Saved)
            f.MRSave1.FileName = Saved
            f.M_Game_Save.PerformClick()
            Dim lines As String() = IO.File.ReadAllLines(Saved)
            Dim sq As Integer(,) = Board(f)
            ' One header line, the size and moves lines, then one line for each of the three rows.
            Assert.Equal(6, lines.Length)
            ' The size line gives tiles a side, 3, not SQ_Size's 2.
            Assert.Equal({"Size: 3", "Moves: 1"}, lines.Skip(1).Take(2))
            For y As Integer = 0 To 2
                Assert.Equal(sq(0, y) & "|" & sq(1, y) & "|" & sq(2, y), lines(3 + y))
            Next
            Dim seen As Integer = d.Seen.Count
            ' Saved is a file, so a path beneath it can't be written; the failure shows one
            ' message.
            f.Save_Game(IO.Path.Combine(Saved, "not_a_folder.MRSQ"))
            Assert.Equal(seen + 1, d.Seen.Count)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Load Game over a board of another size: the loaded board, size and moves, drawn from the
    ''' numbered picture of the loaded size, the picture that Numeric Background draws for it.
    ''' </summary>
    <Fact>
    Public Sub Load_game_menu_restores_board_of_another_size_and_draws_it_whole()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.M_Games_4x4.PerformClick()
            ' On 4x4 the empty corner is (3, 3), so the tile at (2, 3) slides and Moves is 1 when
            ' saved.
            Click_Cell(f, 2, 3)
            Dim saved_board As List(Of Integer) = Cells(f)
            f.Save_Game(Saved)
            f.M_Games_5x5.PerformClick()
            f.MROpen1.FileName = Saved
            f.M_Game_Load.PerformClick()
            Assert.Equal(3, CInt(Field(f, "SQ_Size")))
            Assert.Equal(saved_board, Cells(f))
            Assert.Equal("Moves: 1", f.l_moves.Text)
            Dim loaded As Bitmap = CType(f.Pic_Game.Image, Bitmap).Clone
            f.M_Game_SetBackground.PerformClick()
            Dim redrawn As Bitmap = f.Pic_Game.Image
            ' A 40 by 40 grid of samples, every 10 pixels across the picture.
            For x As Integer = 5 To 395 Step 10
                For y As Integer = 5 To 395 Step 10
                    Assert.Equal(redrawn.GetPixel(x, y), loaded.GetPixel(x, y))
                Next
            Next
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Load_game_refuses_another_header_or_a_missing_file_and_changes_nothing()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            Dim before As Integer(,) = Board(f)
            ' Same layout as a saved game but with another first line, which Load_Game refuses.
            IO.File.WriteAllLines(Saved, {"Another Game 1.0", "Size: 3", "Moves: 2", "1|2|3", "4|5|6", "7|9|8"})
            f.Load_Game(Saved)
            f.Load_Game(Saved & ".missing")
            ' Start's dialog plus one message for each refused load.
            Assert.Equal(3, d.Seen.Count)
            Assert.Equal(4, CInt(Field(f, "SQ_Size")))
            Assert.Equal(before, Board(f))
            Assert.Equal(0, CInt(Field(f, "MovesX")))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Numeric_background_draws_numbered_tiles_again_after_a_picture()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.MROpen1.FileName = Image_File
            f.M_Game_LoadImage.PerformClick()
            f.M_Game_SetBackground.PerformClick()
            Assert.True(f.M_Game_SetBackground.Checked)
            ' Numbered tiles are drawn on a 400 by 400 buffer, where the picture left a 64 by 64
            ' one.
            Assert.Equal(New Size(400, 400), f.Pic_buf.Image.Size)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Load_background_image_cuts_the_picture_into_the_tiles()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.MROpen1.FileName = Image_File
            f.M_Game_LoadImage.PerformClick()
            Assert.False(f.M_Game_SetBackground.Checked)
            Assert.Equal(New Size(64, 64), f.Pic_buf.Image.Size)
            Assert.Equal(New Size(64, 64), f.Pic_Game.Image.Size)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Images_tab_previews_the_selected_file_and_sets_it_as_background()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.TabControl1.SelectedTab = f.t4
            ' Emptied first, so the item checked below can only come from the refresh.
            f.List_Files.Items.Clear()
            f.b_update.PerformClick()
            Assert.Equal("blank.jpg", f.List_Files.Items(0).Text)
            f.List_Files.Items(0).Selected = True
            Assert.NotNull(f.Pic_Sample.Image)
            f.b_background.PerformClick()
            Assert.False(f.M_Game_SetBackground.Checked)
            Assert.Equal(New Size(64, 64), f.Pic_buf.Image.Size)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Set_background_with_nothing_selected_asks_for_an_image()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.TabControl1.SelectedTab = f.t4
            f.b_background.PerformClick()
            ' Start's dialog and the message asking for an image; the numbered background stays
            ' set.
            Assert.Equal(2, d.Seen.Count)
            Assert.True(f.M_Game_SetBackground.Checked)
            f.Close()
        End Using
    End Sub
End Class

Public Class MRMainMenuTests
    <Fact>
    Public Sub Help_Manual_shows_how_to_play_and_closes()
        Dim text As String = ""
        Using d As New Dialogs
            Dim f As MRMain = Start()
            ' Reads the help text, then hands the dialog to Accept so that it still closes like
            ' any other.
            d.Answer = Sub(dialog)
                           text = CType(dialog, Frm_Help).t_manual.Text
                           d.Accept(dialog)
                       End Sub
            f.M_Help_Manual.PerformClick()
            Assert.Contains("Click a tile beside the empty cell", text)
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(o) TypeOf o Is Frm_Help)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Exit_closes_the_program()
        Using d As New Dialogs
            Dim f As MRMain = Start()
            f.M_Game_Exit.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
