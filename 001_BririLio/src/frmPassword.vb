''' <summary>
''' Declares the form class, with no members of its own here.
''' </summary>
Public Class frmPassword

End Class
