Public Class MRLicense_Frm

    Private Sub MRLicense_Frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim days As Integer = MRLicense.Check_shareware
        If days = 0 Then
            l_state.Text = "Shareware period expired."
        Else
            l_state.Text = "Shareware version, " & days & " days left."
        End If
    End Sub

    ''' <summary>
    ''' An accepted code is stored by MRLicense.Register and closes the dialog; an empty or refused
    ''' one gets a message and the dialog stays open.
    ''' </summary>
    Private Sub b_register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_register.Click
        If t_code.Text.Trim = "" Then
            MsgBox("Enter a registration code.", MsgBoxStyle.Information, "License")
        ElseIf MRLicense.Register(t_code.Text.Trim) Then
            Me.Close()
        Else
            MsgBox("The registration code was refused.", MsgBoxStyle.Critical, "License")
        End If
    End Sub
End Class
