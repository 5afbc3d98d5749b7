' Handles the settings controls of Form2 and writes each edited value back through EditQNBase,
' EditTextSub or the EditJiangxXiang pair under a fixed key such as Q112 or q122. Integer text
' boxes are normalised to digits or blank. Check boxes are stored inverted, as "0" for checked and
' "1" for unchecked. Picture buttons copy a chosen image into the application's images folder and
' store its relative path. Most writes are gated on the shared isFirstPostBack flag, but the font
' and image pickers are not. The form also draws its own minimise and close buttons with hover
' images, and it can be dragged by its surface.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appended to the end of the error message shown when an image pick fails.
    ''' </summary>
    Dim LianXi As String
    ''' <summary>
    ''' Cursor position in client coordinates when the mouse went down on the form; MouseMove
    ''' subtracts it so the grabbed point stays under the cursor.
    ''' </summary>
    Private oPointClicked As System.Drawing.Point

    ''' <summary>
    ''' Keeps only integer text. Anything IsIntegerText rejects becomes blank, and accepted text
    ''' goes through CInt, so "007" becomes "7". Writing the result back to Text can raise
    ''' TextChanged again, but the text is then already normalised, so a re-entry stores the same
    ''' value. CInt throws for numbers beyond the Int32 range, and nothing here catches that.
    ''' </summary>
    Private Sub T112_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T112.TextChanged
        ' Gated on isFirstPostBack, so text changes made while the flag is false are neither
        ' normalised nor stored.
        If isFirstPostBack Then
            Dim tmp As String = T112.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T112.Text = tmp
            ' The stored value is read back from Text rather than tmp, so it is exactly what the
            ' box shows.
            EditQNBase("Q112", T112.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation as T112_TextChanged, stored under Q115.
    ''' </summary>
    Private Sub T115_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T115.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T115.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T115.Text = tmp
            EditQNBase("Q115", T115.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, stored under Q116.
    ''' </summary>
    Private Sub T116_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T116.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T116.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T116.Text = tmp
            EditQNBase("Q116", T116.Text)
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick a font for T110. The dialog starts on the current font, so cancelling
    ''' leaves the font unchanged but still rewrites the stored value. The text colour is not chosen
    ''' here; it is copied from the BackColor of the swatch T110c, and FontFun combines font and
    ''' colour into the single string stored under Q110. This handler is not gated on
    ''' isFirstPostBack, and any exception is silently dropped.
    ''' </summary>
    Private Sub T110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T110.Click
        Try
            FontDialog1.Font = T110.Font
            FontDialog1.ShowDialog()
            T110.Font = FontDialog1.Font
            T110.ForeColor = T110c.BackColor
            Dim f As String = ""
            f = FontFun(T110.Font, T110c.BackColor)
            EditQNBase("Q110", f)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same font picker as T110_Click, using swatch T114c and key Q114.
    ''' </summary>
    Private Sub T114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T114.Click
        Try
            FontDialog1.Font = T114.Font
            FontDialog1.ShowDialog()
            T114.Font = FontDialog1.Font
            T114.ForeColor = T114c.BackColor
            Dim f As String = ""
            f = FontFun(T114.Font, T114c.BackColor)
            EditQNBase("Q114", f)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Check boxes are stored inverted: checked writes "0" and unchecked writes "1", here under
    ''' Q117.
    ''' </summary>
    Private Sub T117_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T117.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T117.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q117", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted check-box mapping, key Q118.
    ''' </summary>
    Private Sub T118_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T118.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T118.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q118", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Text typed into TJ35 is stored through EditJiangxXiang under Q35 when focus leaves, but only
    ''' while CTB is checked.
    ''' </summary>
    Private Sub TJ35_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ35.LostFocus
        If CTB.Checked Then
            If isFirstPostBack Then
                EditJiangxXiang("Q35", TJ35.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A list selection is stored through EditJiangxXiangDuZi whatever the state of CTB, so Q35 can
    ''' be written by either route depending on how the value was entered.
    ''' </summary>
    Private Sub TJ35_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ35.SelectedIndexChanged
        If isFirstPostBack Then
            EditJiangxXiangDuZi("Q35", TJ35.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted mapping, key Q93.
    ''' </summary>
    Private Sub T93_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T93.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T93.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q93", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted mapping, key Q94.
    ''' </summary>
    Private Sub T94_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T94.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T94.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q94", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted mapping, key Q121.
    ''' </summary>
    Private Sub T121_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T121.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T121.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q121", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Picks an image for Button7 and records it under q122. A file already inside the
    ''' application's images folder is referenced in place. Any other file is reduced by GetMinPic1
    ''' and saved into images under its own file name, replacing a file of that name already there.
    ''' The stored file is then reloaded as a button-sized preview. Errors in the pick, copy or
    ''' store steps show a message; preview errors are ignored.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Try
            ' Clearing FileName first makes a cancelled dialog leave it empty, which the check
            ' below treats as no selection.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()

            If OpenFileDialog1.FileName <> "" Then
                Dim savepath As String
                ' Removing StartupPath leaves the part of the path below the application folder,
                ' starting with a separator, so characters 2 to 7 read "images" for files inside
                ' that folder. Example: StartupPath C:\App and file C:\App\images\a.png leave
                ' \images\a.png, which matches.
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    ' Drops the leading separator to get a relative path, so the example stores
                    ' images\a.png with its original backslash.
                    savepath = Strings.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), (Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""))) - 1)
                Else
                    Dim pathss As String = Application.StartupPath + "/images/"
                    ' The Using block disposes the source once the reduced copy is saved,
                    ' releasing the lock Image.FromFile keeps on the chosen file.
                    Using src As Image = Image.FromFile(OpenFileDialog1.FileName)
                        Dim img = GetMinPic1(src)
                        img.Save(pathss + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                        img = Nothing
                    End Using
                    ' Relative path built with a forward slash, e.g. images/a.png, naming the copy
                    ' just saved.
                    savepath = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                ' Stores the relative path, which is joined to StartupPath again when the preview
                ' is loaded below.
                Call EditTextSub(savepath, "q122", 1)
                Try

                    Dim tmp As Image = Image.FromFile(Application.StartupPath + "/" + savepath)
                    ' Scales to the button size less 2 pixels in each dimension. The new Bitmap is
                    ' an independent copy, so the loaded image can be disposed at once and the
                    ' file is not left locked.
                    Dim ti As New Bitmap(tmp, Button7.Width - 2, Button7.Height - 2)
                    tmp.Dispose()
                    Button7.Image = ti
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' Shows the exception text, then a request to close the draw screen and retry, then
            ' LianXi.
            MsgBox(ex.Message + vbCrLf + "请关闭抽奖界面后重试。" + vbCrLf + vbCrLf + LianXi)
        End Try


    End Sub

    ''' <summary>
    ''' Same integer normalisation, key Q123.
    ''' </summary>
    Private Sub T123_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T123.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T123.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T123.Text = tmp
            EditQNBase("Q123", T123.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q124.
    ''' </summary>
    Private Sub T124_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T124.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T124.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T124.Text = tmp
            EditQNBase("Q124", T124.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q125.
    ''' </summary>
    Private Sub T125_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T125.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T125.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T125.Text = tmp
            EditQNBase("Q125", T125.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q126.
    ''' </summary>
    Private Sub T126_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T126.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T126.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T126.Text = tmp
            EditQNBase("Q126", T126.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted check-box mapping, key Q127.
    ''' </summary>
    Private Sub T127_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T127.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T127.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q127", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Same image pick as Button7_Click, previewed on Button8 and stored under q128.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()

            If OpenFileDialog1.FileName <> "" Then
                Dim savepath As String
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    savepath = Strings.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), (Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""))) - 1)
                Else
                    Dim pathss As String = Application.StartupPath + "/images/"
                    Using src As Image = Image.FromFile(OpenFileDialog1.FileName)
                        Dim img = GetMinPic1(src)
                        img.Save(pathss + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                        img = Nothing
                    End Using
                    savepath = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                Call EditTextSub(savepath, "q128", 1)
                Try

                    Dim tmp As Image = Image.FromFile(Application.StartupPath + "/" + savepath)
                    Dim ti As New Bitmap(tmp, Button8.Width - 2, Button8.Height - 2)
                    tmp.Dispose()
                    Button8.Image = ti
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "请关闭抽奖界面后重试。" + vbCrLf + vbCrLf + LianXi)
        End Try
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q129.
    ''' </summary>
    Private Sub T129_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T129.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T129.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T129.Text = tmp
            EditQNBase("Q129", T129.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q130.
    ''' </summary>
    Private Sub T130_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T130.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T130.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T130.Text = tmp
            EditQNBase("Q130", T130.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q131.
    ''' </summary>
    Private Sub T131_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T131.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T131.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T131.Text = tmp
            EditQNBase("Q131", T131.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same integer normalisation, key Q132.
    ''' </summary>
    Private Sub T132_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T132.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T132.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T132.Text = tmp
            EditQNBase("Q132", T132.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same inverted check-box mapping, key Q133.
    ''' </summary>
    Private Sub T133_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T133.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T133.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q133", tmp)
        End If
    End Sub

    ''' <summary>
    ''' Same image pick as Button7_Click, previewed on Button13 and stored under q134.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()

            If OpenFileDialog1.FileName <> "" Then
                Dim savepath As String
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    savepath = Strings.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), (Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""))) - 1)
                Else
                    Dim pathss As String = Application.StartupPath + "/images/"
                    Using src As Image = Image.FromFile(OpenFileDialog1.FileName)
                        Dim img = GetMinPic1(src)
                        img.Save(pathss + System.IO.Path.GetFileName(OpenFileDialog1.FileName))
                        img = Nothing
                    End Using
                    savepath = "images/" + System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                End If

                Call EditTextSub(savepath, "q134", 1)
                Try

                    Dim tmp As Image = Image.FromFile(Application.StartupPath + "/" + savepath)
                    Dim ti As New Bitmap(tmp, Button13.Width - 2, Button13.Height - 2)
                    tmp.Dispose()
                    Button13.Image = ti
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "请关闭抽奖界面后重试。" + vbCrLf + vbCrLf + LianXi)
        End Try
    End Sub

    ''' <summary>
    ''' Same integer normalisation, keys Q135 through Q138 in this and the next three handlers.
    ''' </summary>
    Private Sub T135_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T135.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T135.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T135.Text = tmp
            EditQNBase("Q135", T135.Text)
        End If
    End Sub
    Private Sub T136_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T136.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T136.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T136.Text = tmp
            EditQNBase("Q136", T136.Text)
        End If
    End Sub
    Private Sub T137_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T137.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T137.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T137.Text = tmp
            EditQNBase("Q137", T137.Text)
        End If
    End Sub
    Private Sub T138_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T138.TextChanged
        If isFirstPostBack Then
            Dim tmp As String = T138.Text
            If IsDBNull(tmp) Then
                tmp = ""
            ElseIf Not (IsIntegerText(tmp)) Then
                tmp = ""
            Else
                tmp = CInt(tmp)
            End If
            T138.Text = tmp
            EditQNBase("Q138", T138.Text)
        End If
    End Sub

    ''' <summary>
    ''' T119a and T119b both run QingChuJiang, so either control triggers the same action.
    ''' </summary>
    Private Sub T119b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T119b.Click
        QingChuJiang()
    End Sub
    Private Sub T119a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T119a.Click
        QingChuJiang()
    End Sub

    ''' <summary>
    ''' Same inverted check-box mapping for Q141 and, in the following handlers, Q142 and Q143.
    ''' </summary>
    Private Sub T141_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T141.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T141.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q141", tmp)
        End If
    End Sub
    Private Sub T142_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T142.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T142.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q142", tmp)
        End If
    End Sub
    Private Sub T143_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T143.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T143.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q143", tmp)
        End If
    End Sub
    ''' <summary>
    ''' Stores the displayed text of T144 rather than its index, under Q144.
    ''' </summary>
    Private Sub T144_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T144.SelectedIndexChanged
        If isFirstPostBack Then
            EditQNBase("Q144", T144.Text)
        End If
    End Sub
    ''' <summary>
    ''' Caps the value at 3 before storing it under Q145, so 5 becomes 3. Setting Value raises
    ''' ValueChanged again; that nested call stores "3" before the outer call stores the same
    ''' string. No lower limit is applied here.
    ''' </summary>
    Private Sub T145_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T145.ValueChanged
        If isFirstPostBack Then
            If T145.Value > 3 Then T145.Value = 3
            EditQNBase("Q145", CStr(T145.Value))
        End If
    End Sub
    ''' <summary>
    ''' Same inverted mapping for Q146; the handlers that follow do the same for Q147 through Q153.
    ''' </summary>
    Private Sub T146_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T146.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T146.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q146", tmp)
        End If
    End Sub
    Private Sub T147_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T147.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T147.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q147", tmp)
        End If
    End Sub
    Private Sub T148_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T148.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T148.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q148", tmp)
        End If
    End Sub
    Private Sub T149_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T149.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T149.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q149", tmp)
        End If
    End Sub
    Private Sub T150_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T150.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T150.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q150", tmp)
        End If
    End Sub
    Private Sub T151_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T151.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T151.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q151", tmp)
        End If
    End Sub
    Private Sub T152_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T152.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T152.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q152", tmp)
        End If
    End Sub
    Private Sub T153_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T153.CheckedChanged
        If isFirstPostBack Then
            Dim tmp As String
            If T153.Checked = True Then
                tmp = "0"
            Else
                tmp = "1"
            End If
            EditQNBase("Q153", tmp)
        End If
    End Sub
 
    ''' <summary>
    ''' Opens Form7 through its default instance, with its title label set to "抽奖设置" (draw
    ''' settings).
    ''' </summary>
    Private Sub Label122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label122.Click
        Form7.LTit.Text = "抽奖设置"
        Form7.Show()

    End Sub


    Private Sub ZuiXiaoHua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZuiXiaoHua.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Hover and leave swap between the highlighted and plain minimise images. A load failure is
    ''' ignored and leaves the current image in place.
    ''' </summary>
    Private Sub ZuiXiaoHua_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZuiXiaoHua.MouseHover
        Try
            SwapBackgroundImage(Me.ZuiXiaoHua, "images/sys/zuixiao_bg.png")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ZuiXiaoHua_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZuiXiaoHua.MouseLeave
        Try
            SwapBackgroundImage(Me.ZuiXiaoHua, "images/sys/zuixiao.png")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GuanBi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuanBi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same hover swap for the close button.
    ''' </summary>
    Private Sub GuanBi_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuanBi.MouseHover
        Try
            SwapBackgroundImage(Me.GuanBi, "images/sys/guanbi_bg.png")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GuanBi_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuanBi.MouseLeave
        Try
            SwapBackgroundImage(Me.GuanBi, "images/sys/guanbi.png")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the new image before disposing the old one, so the control never shows a disposed
    ''' image and keeps its old image if loading throws. The paths are relative, so Image.FromFile
    ''' resolves them against the current working directory, not necessarily StartupPath.
    ''' </summary>
    Private Sub SwapBackgroundImage(ByVal target As Control, ByVal path As String)
        Dim old As Image = target.BackgroundImage
        target.BackgroundImage = System.Drawing.Image.FromFile(path)
        ' Disposing the replaced image frees its handle and the file lock Image.FromFile holds;
        ' without this, each hover would leave another image open.
        If old IsNot Nothing Then old.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the form so the grabbed point stays under the cursor. With a click at (30, 10) and the
    ''' cursor at screen (500, 300), Location becomes (470, 290). Only mouse events on the form's
    ''' own surface arrive here, not those on child controls.
    ''' </summary>
    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If bFormDragging Then
            Dim pt As System.Drawing.Point = Me.PointToScreen(New System.Drawing.Point(e.X, e.Y))
            pt.Offset(oPointClicked.X * -1, oPointClicked.Y * -1)
            Me.Location = pt
        End If
    End Sub

    ''' <summary>
    ''' Records where the form was grabbed and starts dragging; bFormDragging is shared with the
    ''' move and up handlers.
    ''' </summary>
    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        oPointClicked = New System.Drawing.Point(e.X, e.Y)
        bFormDragging = True
    End Sub

    ''' <summary>
    ''' Ends dragging, so later mouse moves no longer relocate the form.
    ''' </summary>
    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        bFormDragging = False
    End Sub
End Class
