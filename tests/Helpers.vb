''' <summary>
''' Answers the modal dialogs that a test's calls open, so that no test waits on a click: every
''' 50 ms the newest modal form goes to Answer, which by default presses its accept button (OK,
''' Yes, Open) or else closes it. Seen keeps the title of each dialog answered.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public Answer As Action(Of Form) = AddressOf Accept
    Private WithEvents Clock As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim count As Integer = Application.OpenForms.Count
        If count > 0 AndAlso Application.OpenForms(count - 1).Modal Then
            Dim dialog As Form = Application.OpenForms(count - 1)
            Seen.Add(dialog.Text)
            ' Answered outside the tick, with the clock going again, so that a dialog that the
            ' answer opens is answered too.
            Clock.Stop()
            dialog.BeginInvoke(Sub()
                                   Clock.Start()
                                   Answer(dialog)
                               End Sub)
        End If
    End Sub

    Public Shared Sub Accept(ByVal f As Form)
        If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
    End Sub
End Class

''' <summary>
''' Reaches MRMain's private state and raises a mouse click on the board, as the form itself gets it.
''' </summary>
Module Game
    Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Opens the program's main window; a Dialogs must be answering already.</summary>
    Function Start() As MRMain
        Dim f As New MRMain
        f.Show()
        Return f
    End Function

    Function Field(ByVal f As MRMain, ByVal name As String) As Object
        Return GetType(MRMain).GetField(name, Flags).GetValue(f)
    End Function

    Sub Set_Field(ByVal f As MRMain, ByVal name As String, ByVal value As Object)
        GetType(MRMain).GetField(name, Flags).SetValue(f, value)
    End Sub

    Function Board(ByVal f As MRMain) As Integer(,)
        Return CType(Field(f, "SQ"), Integer(,)).Clone
    End Function

    ''' <summary>Clicks the middle of the cell in column x, row y.</summary>
    Sub Click_Cell(ByVal f As MRMain, ByVal x As Integer, ByVal y As Integer)
        Dim tiles As Integer = Field(f, "SQ_Size") + 1
        Dim px As Integer = CInt((x + 0.5) * f.Pic_Game.Width / tiles)
        Dim py As Integer = CInt((y + 0.5) * f.Pic_Game.Height / tiles)
        GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(f.Pic_Game, {New MouseEventArgs(MouseButtons.Left, 1, px, py, 0)})
    End Sub

    ''' <summary>The values of the board's cells in play, row by row.</summary>
    Function Cells(ByVal f As MRMain) As List(Of Integer)
        Dim size As Integer = Field(f, "SQ_Size")
        Dim sq As Integer(,) = Board(f)
        Dim list As New List(Of Integer)
        For y As Integer = 0 To size
            For x As Integer = 0 To size
                list.Add(sq(x, y))
            Next
        Next
        Return list
    End Function
End Module
