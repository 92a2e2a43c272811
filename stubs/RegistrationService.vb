''' <summary>
''' Stand-in for the maker's registration service, which checks registration codes and cannot be
''' reached from here. It always refuses: no code is accepted.
''' </summary>
Public Class RegistrationService
    Public Shared Function Accepts(ByVal code As String) As Boolean
        Return False
    End Function
End Class
