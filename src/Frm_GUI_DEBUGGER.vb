''' <summary>
''' Declares a class with no members, fields or behaviour of its own.
''' </summary>
Public Class Frm_GUI_DEBUGGER

End Class
