' Turns a comma-separated font description into a Font object, and returns a fixed bold 42-point
' font whenever parsing or construction throws.
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    Function ShowFont(ByVal SStr As String) As Object
        Dim Font As Font
        Try
            Dim TArray() = Split(SStr, ",")
            Dim Tfont As String
            Dim FontFamily As FontFamily
            Dim FontStyle As FontStyle
            Dim GraphicsUnit As GraphicsUnit
            Dim strFontName, strFSize, strBold, strItalic, strUnderline, strStrikeout, strGraphicsUnit, strGdiCharSet, strGdiVerticalFont As String
            ' Fields 1 to 9 are read by position, so a string with fewer than ten fields raises an
            ' index error and the Catch returns the fallback font.
            Tfont = TArray(0)
            strFontName = TArray(1)      '字体名
            strFSize = TArray(2)         '字体大小
            strGraphicsUnit = TArray(3)  '单位
            strGdiCharSet = TArray(4)    '字符集
            strGdiVerticalFont = TArray(5)    '是否竖排显示
            strBold = TArray(6)    '是否粗体
            strItalic = TArray(7)    '是否斜体
            strUnderline = TArray(8)    '是否下划线
            strStrikeout = TArray(9)    '是否加删除线

            FontFamily = New FontFamily(strFontName)
            FontStyle = System.Drawing.FontStyle.Regular   '定义一个常规字符是最基本要素
            ' Each flag is compared with 1, so "1" adds its style by bitwise Or and any other
            ' number leaves it out; non-numeric text throws.
            If strBold = 1 Then FontStyle = FontStyle Or System.Drawing.FontStyle.Bold      '如果是粗体，那么 FontStyle 为或粗体
            If strItalic = 1 Then FontStyle = FontStyle Or System.Drawing.FontStyle.Italic    '如果是斜体，那么 FontStyle 为或斜体
            If strUnderline = 1 Then FontStyle = FontStyle Or System.Drawing.FontStyle.Underline  '如果有下划线，那么 FontStyle 为或下划线
            If strStrikeout = 1 Then FontStyle = FontStyle Or System.Drawing.FontStyle.Strikeout  '如果如删除线，那么 FontStyle 为或删除线
            ' The unit field holds the numeric enum value, so "3" gives GraphicsUnit.Point.
            GraphicsUnit = CType(strGraphicsUnit, Drawing.GraphicsUnit)
            Font = New Font(FontFamily, strFSize, FontStyle, GraphicsUnit, strGdiCharSet, strGdiVerticalFont)

        Catch ex As Exception
            ' An unknown family name or a bad size also ends here.
            Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, 134, False)
        End Try
        Return Font
    End Function
End Class
