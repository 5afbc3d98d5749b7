''' <summary>
''' Opened by F10 in Form1's TCDKey. Nothing in the code says more of it: a plain form.
''' </summary>
Public Class Form12
    Inherits Form
End Class
