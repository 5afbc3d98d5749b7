''' <summary>
''' Opened by Form1's Label4 (the contact link). Nothing in the code says more of it: a plain form.
''' </summary>
Public Class Form11
    Inherits Form
End Class
