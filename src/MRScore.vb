''' <summary>
''' The best score of each size, kept in the score file beside the executable: one line a size,
''' "NxN|moves|date", in the order of the Score tab's columns.
''' </summary>
Module MRScore
    Function Score_File() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "/MRScore.txt"
    End Function
    ''' <summary>
    ''' Writes the file once, with rows 3x3 to 10x10 and a move count that any finished game beats.
    ''' </summary>
    Public Sub Create_Score()
        If IO.File.Exists(Score_File) Then
            Exit Sub
        End If
        Dim sw As New IO.StreamWriter(Score_File)
        For i As Integer = 3 To 10
            sw.WriteLine(i & "x" & i & "|" & Integer.MaxValue & "|")
        Next
        sw.Close()
    End Sub
    Public Sub Get_Score(ByVal list As ListView)
        list.Items.Clear()
        For Each text As String In IO.File.ReadAllLines(Score_File)
            list.Items.Add(New ListViewItem(text.Split("|"c)))
        Next
    End Sub
    Public Sub Save_Score(ByVal list As ListView)
        Dim sw As New IO.StreamWriter(Score_File)
        For Each item As ListViewItem In list.Items
            sw.WriteLine(item.Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text)
        Next
        sw.Close()
    End Sub
End Module
