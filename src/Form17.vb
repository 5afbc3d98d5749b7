''' <summary>
''' Closed by Form2's 抽奖名单 (Pb) and opened by its hidden Button6 (抽奖名单高级设置). Nothing in the code says more of it: a plain form.
''' </summary>
Public Class Form17
    Inherits Form
End Class
