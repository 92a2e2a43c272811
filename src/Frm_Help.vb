''' <summary>
''' The modal help window that the Help Manual menu opens, with its t_manual text.
''' </summary>
Public Class Frm_Help

End Class
