''' <summary>
''' Opened by F10 in Form2's TJ1 and by Form4 after the 登录设置 password, which shows its Button6.
''' Nothing in the code says more of it: a plain form holding only those members.
''' </summary>
Public Class Form10
    Inherits Form
    Friend WithEvents Button6 As New Button With {.Name = "Button6", .Visible = False}

    Public Sub New()
        Me.Controls.Add(Button6)
    End Sub
End Class
