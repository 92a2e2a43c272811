''' <summary>
''' The shareware trial: 30 days counted from the first day the program ran, a date kept in a
''' file beside the executable. A registration code is stored only once the registration service
''' accepts it, and is checked again with the service on every call.
''' </summary>
Module MRLicense
    Const Trial_Days As Integer = 30
    Function Lic_File(ByVal ext As String) As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "/MRLicense." & ext
    End Function
    ''' <summary>
    ''' Returns -1 while an accepted code is stored, else the days left of the trial, 0 once it is
    ''' over (or when the first-run date can't be read or lies ahead of today).
    ''' </summary>
    Public Function Check_shareware() As Integer
        If IO.File.Exists(Lic_File("key")) AndAlso RegistrationService.Accepts(IO.File.ReadAllText(Lic_File("key"))) Then
            Return -1
        End If
        If Not IO.File.Exists(Lic_File("dat")) Then
            IO.File.WriteAllText(Lic_File("dat"), Date.Today.ToString("yyyy-MM-dd"))
        End If
        Dim first As Date
        If Not Date.TryParseExact(IO.File.ReadAllText(Lic_File("dat")).Trim, "yyyy-MM-dd", Nothing, Globalization.DateTimeStyles.None, first) Then
            Return 0
        End If
        Dim left As Integer = Trial_Days - (Date.Today - first).Days
        If left <= 0 Or left > Trial_Days Then
            Return 0
        End If
        Return left
    End Function
    ''' <summary>
    ''' Stores the code when the registration service accepts it.
    ''' </summary>
    Public Function Register(ByVal code As String) As Boolean
        If Not RegistrationService.Accepts(code) Then
            Return False
        End If
        IO.File.WriteAllText(Lic_File("key"), code)
        Return True
    End Function
End Module
