' Saves display settings from this form to an OleDb database as the user edits them. Each swatch
' click opens the shared ColorDialog and recolors the swatch. It then encodes the paired label's
' font plus that color with FontFun, writes the string to a matching qnbase column, and saves the
' dialog's 16 custom colors to Q166. Checkbox and value handlers write only while isFirstPostBack
' is True, and every qnbase write goes through EditQNBase to the row with q0=1. The color, font
' and panel click handlers swallow exceptions in empty Catch blocks, so a failed write shows
' nothing to the user.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key (q0) of the jiangxiang row that the single-row prize edits update.
    ''' </summary>
    Private JiangXiangID As Int32

    Private Sub T83c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T83c.Click
        Try
            ' Seeding the dialog with the swatch color means a cancelled dialog keeps the old
            ' color. The ShowDialog result is not checked, so Q83 and Q166 are still rewritten
            ' with the same values.
            ColorDialog1.Color = T83c.BackColor
            ColorDialog1.ShowDialog()
            T83c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Takes T83's current font together with the new color, so the font part stored in Q83
            ' is kept and only the color changes.
            CuiQuFont = FontFun(T83.Font, T83c.BackColor)
            EditQNBase("Q83", CuiQuFont)
            kk = ""
            ' CustomColors holds 16 integers, so kk ends up as 16 numbers, each followed by a
            ' comma, including a trailing one.
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            ' Every swatch handler writes Q166, so the palette saved is the custom colors of
            ' whichever dialog was closed last.
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T32c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T32c.Click
        Try
            ColorDialog1.Color = T32c.BackColor
            ColorDialog1.ShowDialog()
            T32c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Same flow for the T32 label and swatch, stored in Q32.
            CuiQuFont = FontFun(T32.Font, T32c.BackColor)
            EditQNBase("Q32", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T51c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T51c.Click
        Try
            ColorDialog1.Color = T51c.BackColor
            ColorDialog1.ShowDialog()
            T51c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Same flow for T51, stored in Q51.
            CuiQuFont = FontFun(T51.Font, T51c.BackColor)
            EditQNBase("Q51", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T72c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T72c.Click
        Try
            ColorDialog1.Color = T72c.BackColor
            ColorDialog1.ShowDialog()
            T72c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            CuiQuFont = FontFun(T72.Font, T72c.BackColor)
            EditQNBase("Q72", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T10c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10c.Click
        Try
            ColorDialog1.Color = T10c.BackColor
            ColorDialog1.ShowDialog()
            T10c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Same flow for T10, stored in Q10.
            CuiQuFont = FontFun(T10.Font, T10c.BackColor)
            EditQNBase("Q10", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T64c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T64c.Click
        Try
            ColorDialog1.Color = T64c.BackColor
            ColorDialog1.ShowDialog()
            T64c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            CuiQuFont = FontFun(T64.Font, T64c.BackColor)
            EditQNBase("Q64", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T103c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T103c.Click
        Try
            ColorDialog1.Color = T103c.BackColor
            ColorDialog1.ShowDialog()
            T103c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Same flow for T103, stored in Q103.
            CuiQuFont = FontFun(T103.Font, T103c.BackColor)
            EditQNBase("Q103", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T110c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T110c.Click
        Try
            ColorDialog1.Color = T110c.BackColor
            ColorDialog1.ShowDialog()
            T110c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            CuiQuFont = FontFun(T110.Font, T110c.BackColor)
            EditQNBase("Q110", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T114c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T114c.Click
        Try
            ColorDialog1.Color = T114c.BackColor
            ColorDialog1.ShowDialog()
            T114c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            ' Same flow for T114, stored in Q114.
            CuiQuFont = FontFun(T114.Font, T114c.BackColor)
            EditQNBase("Q114", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Panel13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel13.Click
        Try
            Dim abb As MsgBoxResult
            ' Asks first; on No nothing is written and the panel stays visible.
            abb = MsgBox("是否将抽奖封面背景音乐清除？", MsgBoxStyle.YesNo, "好运抽奖提示您")
            If abb = MsgBoxResult.Yes Then
                ' Clears the cover background music through EditTextSub with an empty value under
                ' key q108, then hides the panel that offered the clear.
                EditTextSub("", "q108", 1)
                MsgBox("已清除封面背景音乐")
                Panel13.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub T165_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T165.SelectedIndexChanged
        ' Saves only when both isFirstPostBack and T165Bool are True, and keeps the saved value in
        ' T165Int as well.
        If isFirstPostBack = True Then
            If T165Bool = True Then
                EditQNBase("Q165", T165.SelectedValue)
                T165Int = T165.SelectedValue
            End If
        End If
    End Sub
    Private Sub T182_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T182.ValueChanged
        If isFirstPostBack = True Then
            ' T182.Value is converted implicitly to a string when passed to EditQNBase.
            EditQNBase("Q182", T182.Value)
        End If
    End Sub
    Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)
        Dim Adoc As New OleDb.OleDbConnection
        Adoc.ConnectionString = DB_CnStr()
        Adoc.Open()
        Dim oleCmm As New OleDb.OleDbCommand
        Dim Sql As String = "update qnbase set [" & Q & "]=? where [q0]=1"
        oleCmm = New OleDb.OleDbCommand(Sql, Adoc)
        ' Appending "" turns a Nothing value into an empty string before binding.
        oleCmm.Parameters.AddWithValue("@QZhi", QZhi & "")
        oleCmm.ExecuteNonQuery()
        Adoc.Close()
        Adoc = Nothing
    End Sub
    Private Sub T184_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T184.ValueChanged
        If isFirstPostBack = True Then
            EditQNBase("Q184", T184.Value)
        End If
    End Sub
    Private Sub T185_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T185.CheckedChanged
        If isFirstPostBack = True Then
            Dim t11 As String
            ' Checked stores "0" and unchecked stores "1", the reverse of the usual encoding;
            ' T186, T188 and T189 use the same convention.
            If T185.Checked = True Then
                t11 = "0"
            Else
                t11 = "1"
            End If
            EditQNBase("Q185", t11)
        End If
    End Sub

    Private Sub T183_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T183.Click
        Try
            ' The font dialog result is not checked either. The label's ForeColor comes from the
            ' T183c swatch, so the preview shows the stored color.
            FontDialog1.Font = T183.Font
            FontDialog1.ShowDialog()
            T183.Font = FontDialog1.Font
            T183.ForeColor = T183c.BackColor
            Dim CuiQuFont As String = ""
            CuiQuFont = FontFun(T183.Font, T183c.BackColor)
            ' Q183 is written both here and in T183c_Click, each rebuilding the whole string from
            ' the current font and swatch color, so neither loses the other's part.
            EditQNBase("Q183", CuiQuFont)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T183c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T183c.Click
        Try
            ColorDialog1.Color = T183c.BackColor
            ColorDialog1.ShowDialog()
            T183c.BackColor = ColorDialog1.Color
            Dim kk As String
            Dim CuiQuFont As String = ""
            CuiQuFont = FontFun(T183.Font, T183c.BackColor)
            EditQNBase("Q183", CuiQuFont)
            kk = ""
            For i As Integer = 0 To 15
                kk = kk & ColorDialog1.CustomColors(i) & ","
            Next i
            EditQNBase("Q166", kk)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Encodes a font and color as one comma-separated string: the color's ARGB integer, the values
    ''' parsed from Font.ToString, then bold, italic, underline and strikeout as 1 or 0.
    ''' </summary>
    Function FontFun(ByVal SFont As Font, ByVal SColor As Color)
        Dim kg As String = ""
        Dim Arr1()
        Dim Arr2()
        Dim i
        kg = SColor.ToArgb
        ' Font.ToString gives text like "[Font: Name=Arial, Size=9, Units=3, GdiCharSet=1,
        ' GdiVerticalFont=False]". Mid strips the brackets, and splitting on commas yields five
        ' name=value pieces.
        Arr1 = Split(Mid(SFont.ToString, 2, Len(SFont.ToString) - 2), ",")
        For i = LBound(Arr1) To UBound(Arr1)
            Arr2 = Split(Arr1(i), "=")
            ' Keeps only the text after "=", so "Font: Name=Arial" gives "Arial", and True/False
            ' become 1/0. Opaque red (-65536) with regular Arial 9 therefore yields
            ' "-65536,Arial,9,3,1,0,0,0,0,0".
            kg = kg & "," & Replace(Replace(Arr2(1), "True", "1"), "False", "0")
        Next i
        If SFont.Bold = True Then
            kg = kg & "," & "1"
        Else
            kg = kg & "," & "0"
        End If
        If SFont.Italic = True Then
            kg = kg & "," & "1"
        Else
            kg = kg & "," & "0"
        End If
        If SFont.Underline = True Then
            kg = kg & "," & "1"
        Else
            kg = kg & "," & "0"
        End If
        If SFont.Strikeout = True Then
            kg = kg & "," & "1"
        Else
            kg = kg & "," & "0"
        End If
        FontFun = kg
    End Function
    ''' <summary>
    ''' Updates one column of jiangxiang. With CTB checked the statement has no WHERE and changes
    ''' every row; otherwise it changes only the row whose q0 equals JiangXiangID.
    ''' </summary>
    Sub EditJiangxXiang(ByVal Q As String, ByVal QZhi As String)
        Dim Adoc As New OleDb.OleDbConnection
        Adoc.ConnectionString = DB_CnStr()
        Adoc.Open()
        Dim oleCmm As New OleDb.OleDbCommand
        Dim Sql As String
        If CTB.Checked = True Then
            Sql = "update jiangxiang set [" & Q & "]=?"
        Else
            ' JiangXiangID is concatenated as an integer literal, while QZhi stays a bound
            ' parameter.
            Sql = "update jiangxiang set [" & Q & "]=? where [q0]=" & JiangXiangID & ""
        End If
        oleCmm = New OleDb.OleDbCommand(Sql, Adoc)
        oleCmm.Parameters.AddWithValue("@QZhi", QZhi & "")
        oleCmm.ExecuteNonQuery()
        Adoc.Close()
        Adoc = Nothing
    End Sub


    ''' <summary>
    ''' Same update as EditJiangxXiang but limited to the JiangXiangID row whatever the state of
    ''' CTB.
    ''' </summary>
    Sub EditJiangxXiangDuZi(ByVal Q As String, ByVal QZhi As String)
        Dim Adoc As New OleDb.OleDbConnection
        Adoc.ConnectionString = DB_CnStr()
        Adoc.Open()
        Dim oleCmm As New OleDb.OleDbCommand
        Dim Sql As String = "update jiangxiang set [" & Q & "]=? where [q0]=" & JiangXiangID & ""
        oleCmm = New OleDb.OleDbCommand(Sql, Adoc)
        oleCmm.Parameters.AddWithValue("@QZhi", QZhi & "")
        oleCmm.ExecuteNonQuery()
        Adoc.Close()
        Adoc = Nothing
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            ' Closing Form6 is wrapped on its own, so a failure there still lets Form17 be shown.
            Form6.Close()
        Catch ex As Exception
        End Try
        ' Shows Form17, restores it to normal size and gives it focus.
        Form17.Show()
        Form17.WindowState = FormWindowState.Normal
        Form17.Focus()
    End Sub

    Private Sub T186_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T186.CheckedChanged
        If isFirstPostBack = True Then
            Dim qnvv As String
            If T186.Checked = True Then
                qnvv = "0"
            Else
                qnvv = "1"
            End If
            EditQNBase("Q186", qnvv)
        End If
    End Sub

    Private Sub T188_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T188.CheckedChanged
        If isFirstPostBack = True Then
            Dim qnvv As String
            ' Checking T188 enables T189; unchecking it clears and disables T189.
            If T188.Checked = True Then
                qnvv = "0"
                T189.Enabled = True
            Else
                qnvv = "1"
                ' Clearing a checked T189 raises T189_CheckedChanged, which writes Q189="1" before
                ' Q188 is saved below.
                T189.Checked = False
                T189.Enabled = False
            End If
            EditQNBase("Q188", qnvv)
        End If
    End Sub

    Private Sub T189_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T189.CheckedChanged
        If isFirstPostBack = True Then
            Dim t11 As String
            If T189.Checked = True Then
                t11 = "0"
            Else
                t11 = "1"
            End If
            ' Written on every toggle, including the one caused by T188 being unchecked.
            EditQNBase("Q189", t11)
        End If
    End Sub

    Private Sub Panel14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel14.Click
        Try
            Dim abb As MsgBoxResult
            ' Same confirm-and-clear flow as Panel13, for the result-page music under key q104.
            abb = MsgBox("是否将抽奖结果页背景音乐清除？", MsgBoxStyle.YesNo, "好运抽奖提示您")
            If abb = MsgBoxResult.Yes Then
                EditTextSub("", "q104", 1)
                MsgBox("已清除抽奖结果页背景音乐")
                Panel14.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
