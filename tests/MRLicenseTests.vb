''' <summary>
''' Tests Check_shareware's day count, Register's refusal and the licence dialog, reached from Help
''' License or shown at start. Each test lays the first-run date with First_Run, and xUnit's Dispose
''' after each test deletes the date file, so one test's date never reaches the next.
''' </summary>
Public Class MRLicenseTests
    Implements IDisposable
    Shared ReadOnly Dat As String = MRLicense.Lic_File("dat")

    ''' <summary>
    ''' A negative days_ago puts the first-run date after today.
    ''' </summary>
    Sub First_Run(ByVal days_ago As Integer)
        IO.File.WriteAllText(Dat, Date.Today.AddDays(-days_ago).ToString("yyyy-MM-dd"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(Dat)
    End Sub

    <Fact>
    Public Sub First_run_starts_a_30_day_trial()
        IO.File.Delete(Dat)
        ' With no date file Check_shareware writes today's date, so 30 - 0 = 30 days remain.
        Assert.Equal(30, MRLicense.Check_shareware())
        Assert.True(IO.File.Exists(Dat))
        First_Run(29)
        Assert.Equal(1, MRLicense.Check_shareware())
    End Sub

    <Fact>
    Public Sub Trial_is_over_after_30_days_or_with_a_first_run_date_ahead_or_unreadable()
        ' Thirty days ago gives 30 - 30 = 0; one day ahead gives 31, above Trial_Days; "soon"
        ' fails the exact parse; each case returns 0.
        First_Run(30)
        Assert.Equal(0, MRLicense.Check_shareware())
        First_Run(-1)
        Assert.Equal(0, MRLicense.Check_shareware())
        IO.File.WriteAllText(Dat, "soon")
        Assert.Equal(0, MRLicense.Check_shareware())
    End Sub

    <Fact>
    Public Sub Refused_code_is_not_stored_and_the_trial_goes_on()
        First_Run(3)
        Assert.False(MRLicense.Register("ABCD-1234"))
        Assert.False(IO.File.Exists(MRLicense.Lic_File("key")))
        ' No key file was written, so the count falls back to the trial: 30 - 3 = 27.
        Assert.Equal(27, MRLicense.Check_shareware())
    End Sub

    <Fact>
    Public Sub Help_License_refuses_an_empty_or_unknown_code_with_a_message_then_shows_the_trial_again()
        First_Run(3)
        Dim state As String = ""
        Dim still_open As Boolean
        Using d As New Dialogs
            Dim f As MRMain = Start()
            d.License = Sub(lic)
                            state = lic.l_state.Text
                            lic.b_register.PerformClick()
                            lic.t_code.Text = "ABCD-1234"
                            ' The first press had an empty code box and this one a refused code;
                            ' both leave the dialog open.
                            lic.b_register.PerformClick()
                            still_open = lic.Visible
                            lic.Close()
                        End Sub
            d.Seen.Clear()
            f.M_Help_License.PerformClick()
            Assert.Contains("27 days", state)
            Assert.True(still_open)
            ' The dialog and its two refusal messages are all titled "License"; one more dialog
            ' follows after it closes.
            Assert.Equal({"License", "License", "License"}, d.Seen.Take(3))
            Assert.Equal(4, d.Seen.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Start_after_the_trial_shows_expired_and_the_license_dialog_then_closes()
        First_Run(31)
        Dim state As String = ""
        Using d As New Dialogs
            d.License = Sub(lic)
                            state = lic.l_state.Text
                            lic.Close()
                        End Sub
            Dim f As MRMain = Start()
            ' Lets queued messages run, so that the answers and the main window's closing come
            ' before the checks.
            Application.DoEvents()
            Assert.Contains("expired", state)
            Assert.Equal(2, d.Seen.Count)
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
