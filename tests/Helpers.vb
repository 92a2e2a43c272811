''' <summary>
''' Answers the modal dialogs that a test's calls open, so that no test waits on a click: every
''' 50 ms the newest modal form goes to Answer, which by default hands the licence dialog to
''' License and presses the accept button (OK, Yes, Open) of any other, or else closes it. Seen
''' keeps the title of each dialog answered.
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public Answer As Action(Of Form) = AddressOf Accept
    Public License As Action(Of MRLicense_Frm) = Sub(lic) lic.Close()
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim count As Integer = Application.OpenForms.Count
        If count > 0 AndAlso Application.OpenForms(count - 1).Modal AndAlso Not Answered.Contains(Application.OpenForms(count - 1)) Then
            Dim dialog As Form = Application.OpenForms(count - 1)
            Answered.Add(dialog)
            Seen.Add(dialog.Text)
            ' Answered outside the tick, so that a dialog that the answer opens is answered too.
            dialog.BeginInvoke(Answer, dialog)
        End If
    End Sub

    Public Sub Accept(ByVal f As Form)
        If TypeOf f Is MRLicense_Frm Then
            License(f)
        ElseIf f.AcceptButton IsNot Nothing Then
            f.AcceptButton.PerformClick()
        Else
            f.Close()
        End If
    End Sub

    ''' <summary>
    ''' Also takes what a test's Application.Exit leaves for the next message loop, which would
    ''' otherwise end the next test's first dialog unseen.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
        Application.DoEvents()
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
