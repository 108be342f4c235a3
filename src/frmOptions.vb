''' <summary>
''' Declares the options window class; this body adds no members.
''' </summary>
Public Class frmOptions

End Class
