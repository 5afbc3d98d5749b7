' Handles edits on two groups of settings controls in Form2 and writes each change under a key
' such as "Q17" or "Q37". The TJ controls in the draw-screen region save through
' EditJiangxXiangDuZi on every change, and again through EditJiangxXiang when they lose focus
' while CTB is checked. The T controls in the simulation region save through EditQNBase only.
' Change and focus handlers do nothing while isFirstPostBack is False, but the font and picture
' click handlers save without that check. Text boxes are cleaned to whole numbers (two also allow
' "r"), check boxes are stored as "0" when checked and "1" when unchecked, and two helpers run
' single-column UPDATEs while two others scale images down to a size limit.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form
#Region "抽奖界面"


    ''' <summary>
    ''' While isFirstPostBack is False, edits are neither cleaned nor saved. Otherwise the text is
    ''' kept to a whole number and saved on every edit. Writing the cleaned text back raises
    ''' TextChanged once more, and that stops because the text is then unchanged. CInt rounds halves
    ''' to even, so "2.5" becomes "2" and "3.5" becomes "4". "1e3" passes IsNumeric and becomes
    ''' "1000". Any other text becomes "". A number beyond the Integer range also becomes "".
    ''' </summary>
    Private Sub TJ17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ17.TextChanged
        '文本框只能输入整数
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ17.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ17.Text = a
            EditJiangxXiangDuZi("Q17", Me.TJ17.Text)
        End If
    End Sub

 
    ''' <summary>
    ''' Keeps TJ19 no larger than TJ18 when the user leaves TJ18, and a TJ18 of zero or less means
    ''' no cap. TJ20 is not clamped here, only in TJ19_LostFocus. For TJ18 = 5 and TJ19 = 8, TJ19
    ''' becomes 5.
    ''' </summary>
    Private Sub TJ18_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ18.LostFocus
        If TJ18.Value > 0 Then
            ' Assigning TJ19.Value raises TJ19_ValueChanged, which saves the clamped value under
            ' Q19 when isFirstPostBack is True.
            If TJ19.Value > TJ18.Value Then
                TJ19.Value = TJ18.Value
            End If
        End If


        ' The focus-loss save goes through EditJiangxXiang only while CTB is checked, whereas the
        ' ValueChanged save through EditJiangxXiangDuZi ignores CTB.
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                EditJiangxXiang("Q18", Me.TJ18.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves TJ18 under Q18 on each change, with no lower bound, unlike TJ19 and TJ20.
    ''' </summary>
    Private Sub TJ18_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ18.ValueChanged
        If Me.isFirstPostBack = True Then
            EditJiangxXiangDuZi("Q18", Me.TJ18.Value)
        End If
    End Sub

    ''' <summary>
    ''' Enforces TJ20 not above TJ19 and TJ19 not above TJ18 while TJ18 is positive. TJ19 is clamped
    ''' first, so TJ20 is compared with the already clamped TJ19. With TJ18 = 5, TJ19 = 8 and TJ20 =
    ''' 7, TJ19 becomes 5 and then TJ20 becomes 5.
    ''' </summary>
    Private Sub TJ19_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ19.LostFocus
        If TJ18.Value > 0 Then
            If TJ19.Value > TJ18.Value Then
                TJ19.Value = TJ18.Value
            End If
            If TJ20.Value > TJ19.Value Then
                TJ20.Value = TJ19.Value
            End If
        End If

        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                ' CInt rounds Value before the test, so any value that rounds to zero or below is
                ' raised to 1 before it is saved.
                If CInt(TJ19.Value) <= 0 Then
                    TJ19.Value = 1
                End If
                EditJiangxXiang("Q19", Me.TJ19.Value)
            End If
        End If
    End Sub

    Private Sub TJ19_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ19.ValueChanged
        If Me.isFirstPostBack = True Then
            ' Raising TJ19 to 1 re-enters this handler through ValueChanged. The inner call sees 1
            ' and saves it, and the outer call then saves 1 again.
            If CInt(TJ19.Value) <= 0 Then
                TJ19.Value = 1
            End If
            EditJiangxXiangDuZi("Q19", Me.TJ19.Value)
        End If

    End Sub

    ''' <summary>
    ''' Gives TJ20 a floor of 1 and saves it under Q20 through EditJiangxXiang. Its upper bound
    ''' comes only from TJ19_LostFocus.
    ''' </summary>
    Private Sub TJ20_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ20.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                If CInt(TJ20.Value) <= 0 Then
                    TJ20.Value = 1
                End If
                EditJiangxXiang("Q20", Me.TJ20.Value)
            End If
        End If

    End Sub

    Private Sub TJ20_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ20.ValueChanged
        If Me.isFirstPostBack = True Then
            ' Same floor of 1 as TJ19_ValueChanged, with the same re-entry when the value is
            ' raised.
            If CInt(TJ20.Value) <= 0 Then
                TJ20.Value = 1
            End If
            EditJiangxXiangDuZi("Q20", Me.TJ20.Value)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a font for TJ21, then stores it together with a colour under Q21. The
    ''' dialog result is not checked. On Cancel the dialog keeps the font seeded just before, so the
    ''' current font is applied and saved again. Any exception is swallowed.
    ''' </summary>
    Private Sub TJ21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ21.Click
        Try
            '显示字体对话框。
            FontDialog1.Font = TJ21.Font
            FontDialog1.ShowDialog()
            TJ21.Font = FontDialog1.Font
            '设置颜色
            TJ21.ForeColor = TJ21c.BackColor
            Dim b As String = ""
            ' FontFun joins the font and the colour into the single string stored for Q21.
            b = FontFun(TJ21.Font, TJ21c.BackColor)
            EditJiangxXiang("Q21", b)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' On focus loss with CTB checked, replaces numeric text by its CInt value and any other text
    ''' by "", then saves it under Q22. This check uses IsNumeric, while the change handler uses
    ''' IsIntegerText.
    ''' </summary>
    Private Sub TJ22_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ22.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ22.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                ' When the cleaned text differs, writing it back raises TJ22_TextChanged, which
                ' also saves the value through EditJiangxXiangDuZi.
                Me.TJ22.Text = a
                EditJiangxXiang("Q22", Me.TJ22.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Integer-only cleaning as in TJ17_TextChanged, saved under Q22 on every edit.
    ''' </summary>
    Private Sub TJ22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ22.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ22.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ22.Text = a
            EditJiangxXiangDuZi("Q22", Me.TJ22.Text)
        End If
    End Sub

    ''' <summary>
    ''' Focus-loss counterpart for Q23, with the same steps as TJ22_LostFocus.
    ''' </summary>
    Private Sub TJ23_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ23.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ23.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                Me.TJ23.Text = a
                EditJiangxXiang("Q23", Me.TJ23.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time cleaning and save for Q23, as in TJ17_TextChanged.
    ''' </summary>
    Private Sub TJ23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ23.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ23.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ23.Text = a
            EditJiangxXiangDuZi("Q23", Me.TJ23.Text)
        End If

    End Sub

    ''' <summary>
    ''' Stores TJ24 inverted: checked is saved as "0" and unchecked as "1". TJ36, T22 and T13 use
    ''' the same mapping, so any reader of these keys sees "0" for a checked box.
    ''' </summary>
    Private Sub TJ24_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ24.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String
                If Me.TJ24.Checked Then
                    a = "0"
                Else
                    a = "1"
                End If
                EditJiangxXiang("Q24", a)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the same inverted flag on every check change, without the CTB condition.
    ''' </summary>
    Private Sub TJ24_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ24.CheckedChanged
        If Me.isFirstPostBack = True Then
            Dim a As String
            If Me.TJ24.Checked Then
                a = "0"
            Else
                a = "1"
            End If
            EditJiangxXiangDuZi("Q24", a)
        End If

    End Sub

    Private Sub TJ25_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TJ25.KeyUp

    End Sub

    ''' <summary>
    ''' TJ25 holds free text and is saved as typed, with no cleaning, under Q25.
    ''' </summary>
    Private Sub TJ25_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ25.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                EditJiangxXiang("Q25", Me.TJ25.Text)
            End If
        End If
    End Sub

    Private Sub TJ25_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ25.TextChanged
        If Me.isFirstPostBack = True Then
            EditJiangxXiangDuZi("Q25", Me.TJ25.Text)
        End If
    End Sub


    ''' <summary>
    ''' Font picker for TJ26 and Q26. It follows the same steps as TJ21_Click, including the save on
    ''' Cancel and the colour from TJ26c.
    ''' </summary>
    Private Sub TJ26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ26.Click
        Try
            '显示字体对话框。
            FontDialog1.Font = TJ26.Font
            FontDialog1.ShowDialog()
            TJ26.Font = FontDialog1.Font
            TJ26.ForeColor = TJ26c.BackColor
            Dim b As String = ""
            b = FontFun(TJ26.Font, TJ26c.BackColor)
            EditJiangxXiang("Q26", b)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Focus-loss cleaning and save for Q27, as in TJ22_LostFocus.
    ''' </summary>
    Private Sub TJ27_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ27.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ27.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                Me.TJ27.Text = a
                EditJiangxXiang("Q27", Me.TJ27.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time integer cleaning and save for Q27.
    ''' </summary>
    Private Sub TJ27_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ27.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ27.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ27.Text = a
            EditJiangxXiangDuZi("Q27", Me.TJ27.Text)
        End If
    End Sub

    ''' <summary>
    ''' TJ28 accepts three forms: empty, the letter "r", or a number passed through CInt. Any other
    ''' text, such as "abc" or "r2", is replaced by "r" before it is written back and saved under
    ''' Q28.
    ''' </summary>
    Private Sub TJ28_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ28.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ28.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If a = "" Then
                        a = ""
                    ElseIf a = "r" Then
                        a = "r"
                    ElseIf IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = "r"
                    End If
                End If
                Me.TJ28.Text = a
                EditJiangxXiang("Q28", Me.TJ28.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same three forms at each edit, with IsIntegerText deciding the numeric case.
    ''' Text that is neither "" nor "r" and that IsIntegerText rejects becomes "r".
    ''' </summary>
    Private Sub TJ28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ28.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ28.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If a = "" Then
                    a = ""
                ElseIf a = "r" Then
                    a = "r"
                ElseIf IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = "r"
                End If
            End If
            Me.TJ28.Text = a
            EditJiangxXiangDuZi("Q28", Me.TJ28.Text)
        End If
    End Sub

    ''' <summary>
    ''' Focus-loss save of the inverted TJ36 flag under Q36, as for TJ24.
    ''' </summary>
    Private Sub TJ36_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ36.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String
                If Me.TJ36.Checked Then
                    a = "0"
                Else
                    a = "1"
                End If
                EditJiangxXiang("Q36", a)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the inverted TJ36 flag on every check change.
    ''' </summary>
    Private Sub TJ36_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ36.CheckedChanged
        If Me.isFirstPostBack = True Then
            Dim a As String
            If Me.TJ36.Checked Then
                a = "0"
            Else
                a = "1"
            End If
            EditJiangxXiangDuZi("Q36", a)
        End If

    End Sub
    ''' <summary>
    ''' Lets the user choose a picture for Q37 and shows it on the button. A file already under the
    ''' application's images folder is referenced in place. Any other file is scaled by GetMinPic1
    ''' and copied into that folder under its own name. In both cases Q37 gets a path relative to
    ''' StartupPath, and the thumbnail is reloaded from that path.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try

            ' Clearing FileName first means a cancelled dialog leaves it empty, which is how the
            ' exit below detects Cancel.
            Me.OpenFileDialog1.FileName = ""
            Me.OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            If Me.OpenFileDialog1.FileName = "" Then
                Exit Sub
            End If
            Dim Fn As String = ""
            ' Removes StartupPath from the chosen path and looks at the six characters after the
            ' leading separator. For StartupPath C:\App and file C:\App\images\a.png, the rest is
            ' \images\a.png, Mid gives "images", and Right drops the first character, leaving
            ' images\a.png.
            If Mid(Replace(Me.OpenFileDialog1.FileName, System.Windows.Forms.Application.StartupPath, ""), 2, 6) = "images" Then
                Fn = Strings.Right(Replace(Me.OpenFileDialog1.FileName, System.Windows.Forms.Application.StartupPath, ""), Len(Replace(Me.OpenFileDialog1.FileName, System.Windows.Forms.Application.StartupPath, "")) - 1)
            Else
                Dim PicSavPath As String = System.Windows.Forms.Application.StartupPath + "/images/"
                ' Using disposes the source image, which Image.FromFile holds open until disposal.
                ' GetMinPic1 returns the same object when no scaling is needed, so NewPic is
                ' disposed only when it is a separate bitmap.
                Using SrcPic As Image = System.Drawing.Image.FromFile(Me.OpenFileDialog1.FileName)
                    Dim NewPic As Image = GetMinPic1(SrcPic)
                    NewPic.Save(PicSavPath + System.IO.Path.GetFileName(Me.OpenFileDialog1.FileName))
                    If NewPic IsNot SrcPic Then NewPic.Dispose()
                    NewPic = Nothing
                End Using
                ' This branch stores a forward slash, while the images-folder branch keeps the
                ' separators from the chosen path.
                Fn = "images/" + System.IO.Path.GetFileName(Me.OpenFileDialog1.FileName)
            End If
            EditJiangxXiang("Q37", Fn)
            Try
                ' The file image is copied into a new Bitmap two pixels smaller than the button on
                ' each side and then disposed, so the button's image does not keep the file open.
                Dim TmpImg As Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath + "/" + Fn)
                Dim NewImg As Image = New Bitmap(TmpImg, Me.Button14.Width - 2, Me.Button14.Height - 2) '缩略图宽、高
                TmpImg.Dispose()
                Me.Button14.Image = NewImg
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "请关闭抽奖界面后重试。" + vbCrLf + vbCrLf + LianXi)
        End Try
    End Sub
    ''' <summary>
    ''' Q38, Q39 and Q40 use the same pair of focus-loss and change handlers as Q22. This one is the
    ''' focus-loss save for Q38.
    ''' </summary>
    Private Sub TJ38_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ38.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ38.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                Me.TJ38.Text = a
                EditJiangxXiang("Q38", Me.TJ38.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time integer cleaning and save for Q38.
    ''' </summary>
    Private Sub TJ38_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ38.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ38.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ38.Text = a
            EditJiangxXiangDuZi("Q38", Me.TJ38.Text)
        End If
    End Sub

    ''' <summary>
    ''' Focus-loss cleaning and save for Q39.
    ''' </summary>
    Private Sub TJ39_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ39.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ39.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                Me.TJ39.Text = a
                EditJiangxXiang("Q39", Me.TJ39.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time integer cleaning and save for Q39.
    ''' </summary>
    Private Sub TJ39_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ39.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ39.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ39.Text = a
            EditJiangxXiangDuZi("Q39", Me.TJ39.Text)
        End If
    End Sub

    ''' <summary>
    ''' Focus-loss cleaning and save for Q40.
    ''' </summary>
    Private Sub TJ40_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ40.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ40.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = ""
                    End If
                End If
                Me.TJ40.Text = a
                EditJiangxXiang("Q40", Me.TJ40.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time integer cleaning and save for Q40.
    ''' </summary>
    Private Sub TJ40_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ40.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ40.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.TJ40.Text = a
            EditJiangxXiangDuZi("Q40", Me.TJ40.Text)
        End If

    End Sub

    ''' <summary>
    ''' TJ41 follows the TJ28 rules: empty, "r", or an integer, with any other text becoming "r". It
    ''' is saved under Q41.
    ''' </summary>
    Private Sub TJ41_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJ41.LostFocus
        If Me.CTB.Checked = True Then
            If Me.isFirstPostBack = True Then
                Dim a As String = Me.TJ41.Text
                If IsDBNull(a) Then
                    a = ""
                Else
                    If a = "" Then
                        a = ""
                    ElseIf a = "r" Then
                        a = "r"
                    ElseIf IsNumeric(a) Then
                        a = CInt(a)
                    Else
                        a = "r"
                    End If
                End If
                Me.TJ41.Text = a
                EditJiangxXiang("Q41", Me.TJ41.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Change-time form of the TJ41 rules, as in TJ28_TextChanged.
    ''' </summary>
    Private Sub TJ41_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ41.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.TJ41.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If a = "" Then
                    a = ""
                ElseIf a = "r" Then
                    a = "r"
                ElseIf IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = "r"
                End If
            End If
            Me.TJ41.Text = a
            EditJiangxXiangDuZi("Q41", Me.TJ41.Text)
        End If

    End Sub
#End Region

#Region "模拟抽奖软件"

    ''' <summary>
    ''' In this region every save goes through EditQNBase, and there is no CTB condition. T22 uses
    ''' the inverted flag, so checked is stored as "0".
    ''' </summary>
    Private Sub T22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T22.CheckedChanged
        If Me.isFirstPostBack = True Then
            Dim a As String
            If Me.T22.Checked Then
                a = "0"
            Else
                a = "1"
            End If
            EditQNBase("Q22", a)
        End If
    End Sub

    ''' <summary>
    ''' Checking T13 saves "0" and disables T42 and T43. Unchecking saves "1" and enables them. The
    ''' enabled state changes only while isFirstPostBack is True, so a change made while it is False
    ''' leaves T42 and T43 as they were.
    ''' </summary>
    Private Sub T13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T13.CheckedChanged
        If Me.isFirstPostBack = True Then
            Dim a As String
            If Me.T13.Checked Then
                a = "0"
                Me.T42.Enabled = False
                Me.T43.Enabled = False
            Else
                a = "1"
                Me.T42.Enabled = True
                Me.T43.Enabled = True
            End If
            EditQNBase("Q13", a)
        End If
    End Sub

    ''' <summary>
    ''' Integer-only cleaning as in TJ17_TextChanged, saved under Q42. T43 is handled the same way
    ''' under Q43.
    ''' </summary>
    Private Sub T42_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T42.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T42.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T42.Text = a
            EditQNBase("Q42", Me.T42.Text)
        End If
    End Sub

    ''' <summary>
    ''' Integer cleaning and save for Q43.
    ''' </summary>
    Private Sub T43_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T43.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T43.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T43.Text = a
            EditQNBase("Q43", Me.T43.Text)
        End If
    End Sub

    ''' <summary>
    ''' Unlike TJ19, this floor test compares Value directly without CInt, so only values at or
    ''' below zero are raised to 1. The raise re-enters this handler, which then saves 1.
    ''' </summary>
    Private Sub T15_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T15.ValueChanged
        If Me.isFirstPostBack = True Then
            If T15.Value <= 0 Then
                Me.T15.Value = 1
            End If
            EditQNBase("Q15", Me.T15.Value)
        End If
    End Sub

    ''' <summary>
    ''' Choosing "允许重复中奖" forces T144 to "全部" and disables it. Any other choice re-enables T144 but
    ''' keeps its current text. The combo's Text, not its index, is saved under Q16.
    ''' </summary>
    Private Sub T16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T16.SelectedIndexChanged
        If Me.isFirstPostBack = True Then
            If Me.T16.Text = "允许重复中奖" Then
                Me.T144.Text = "全部"
                Me.T144.Enabled = False
            Else
                Me.T144.Enabled = True
            End If
            EditQNBase("Q16", Me.T16.Text)
        End If
    End Sub

    ''' <summary>
    ''' Q20 is stored exactly as typed, with no cleaning.
    ''' </summary>
    Private Sub T20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T20.TextChanged
        If Me.isFirstPostBack = True Then
            EditQNBase("Q20", Me.T20.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same font dialog steps as TJ21_Click, saved under Q21 through EditQNBase. T21's ForeColor is
    ''' not changed here, although the saved string includes T21c's colour.
    ''' </summary>
    Private Sub T21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T21.Click
        Try
            FontDialog1.Font = T21.Font
            FontDialog1.ShowDialog()
            T21.Font = FontDialog1.Font
            Dim b As String = ""
            b = FontFun(T21.Font, T21c.BackColor)
            EditQNBase("Q21", b)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Integer cleaning and save for Q23. T24, T28 and T29 follow with their own keys.
    ''' </summary>
    Private Sub T23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T23.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T23.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T23.Text = a
            EditQNBase("Q23", Me.T23.Text)
        End If
    End Sub

    ''' <summary>
    ''' Integer cleaning and save for Q24.
    ''' </summary>
    Private Sub T24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T24.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T24.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T24.Text = a
            EditQNBase("Q24", Me.T24.Text)
        End If
    End Sub
    ''' <summary>
    ''' Q25 is stored exactly as typed.
    ''' </summary>
    Private Sub T25_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T25.TextChanged
        If Me.isFirstPostBack = True Then
            EditQNBase("Q25", Me.T25.Text)
        End If
    End Sub

    ''' <summary>
    ''' Font picker for T26 and Q26. Like TJ26_Click, it also applies T26c's colour to the button
    ''' text.
    ''' </summary>
    Private Sub T26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T26.Click
        Try
            FontDialog1.Font = T26.Font
            FontDialog1.ShowDialog()
            T26.Font = FontDialog1.Font
            T26.ForeColor = T26c.BackColor
            Dim b As String = ""
            b = FontFun(T26.Font, T26c.BackColor)
            EditQNBase("Q26", b)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Integer cleaning and save for Q28.
    ''' </summary>
    Private Sub T28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T28.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T28.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T28.Text = a
            EditQNBase("Q28", Me.T28.Text)
        End If

    End Sub

    ''' <summary>
    ''' Integer cleaning and save for Q29.
    ''' </summary>
    Private Sub T29_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T29.TextChanged
        If Me.isFirstPostBack = True Then
            Dim a As String = Me.T29.Text
            If IsDBNull(a) Then
                a = ""
            Else
                If IsIntegerText(a) Then
                    a = CInt(a)
                Else
                    a = ""
                End If
            End If
            Me.T29.Text = a
            EditQNBase("Q29", Me.T29.Text)
        End If
    End Sub
    ''' <summary>
    ''' Writes one value into one column of the qnbase row whose q0 equals IdInt. The column name is
    ''' placed in brackets in the SQL text, so IdStr must name a column. The value is bound to the
    ''' positional ? marker, and OleDb ignores the parameter's name. For ("5", "Q20", 1), it runs
    ''' update qnbase set [Q20]=? where [q0]=1 with "5" bound.
    ''' </summary>
    Sub EditTextSub(ByVal NameStr As String, ByVal IdStr As String, ByVal IdInt As Integer)
        Dim CnVote As New Data.OleDb.OleDbConnection
        CnVote.ConnectionString = DB_CnStr()
        CnVote.Open()

        Dim cmVote As New Data.OleDb.OleDbCommand
        Dim SQL As String = "update qnbase set [" & IdStr & "]=? where [q0]=" & IdInt
        cmVote = New Data.OleDb.OleDbCommand(SQL, CnVote)
        cmVote.Parameters.AddWithValue("?", NameStr)
        cmVote.ExecuteNonQuery()
        CnVote.Close()
        CnVote = Nothing

    End Sub
    ''' <summary>
    ''' Same steps as EditTextSub, but the update targets the jiangxiang table.
    ''' </summary>
    Sub EditJXTextSub(ByVal NameStr As String, ByVal IdStr As String, ByVal IdInt As Integer)
        Dim CnVote As New Data.OleDb.OleDbConnection
        CnVote.ConnectionString = DB_CnStr()
        CnVote.Open()

        Dim cmVote As New Data.OleDb.OleDbCommand
        Dim SQL As String = "update jiangxiang set [" & IdStr & "]=? where [q0]=" & IdInt
        cmVote = New Data.OleDb.OleDbCommand(SQL, CnVote)
        cmVote.Parameters.AddWithValue("?", NameStr)
        cmVote.ExecuteNonQuery()
        CnVote.Close()
        CnVote = Nothing
    End Sub
#End Region

#Region "选项卡"
    ''' <summary>
    ''' Scales an image so that its longer side equals Int_SmallSize while keeping the aspect ratio.
    ''' An image within the limit on both sides is returned as the same object, not a copy, so a
    ''' caller should dispose the result only when it differs from the input. A square picture takes
    ''' the Else branch, and both of its sides become Int_SmallSize.
    ''' </summary>
    Friend Shared Function GetMinPic(ByVal MaxPic As System.Drawing.Image) As System.Drawing.Image
        If MaxPic.Height > Int_SmallSize Or MaxPic.Width > Int_SmallSize Then
            Dim NewWidth, NewHeight As Integer
            Dim NewPic As Bitmap
            If MaxPic.Height > MaxPic.Width Then
                ' This uses the same scheme as GetMinPic1. With 2560, a picture 3000 wide and 6000
                ' high becomes 1280 by 2560.
                NewWidth = MaxPic.Width / (MaxPic.Height / Int_SmallSize)
                NewHeight = Int_SmallSize
            Else
                NewWidth = Int_SmallSize
                ' Landscape case: with 2560, a picture 6000 wide and 3000 high becomes 2560 by
                ' 1280. The Double from / is rounded when it is assigned to the Integer.
                NewHeight = MaxPic.Height / (MaxPic.Width / Int_SmallSize)
            End If
            ' Creating a Bitmap with a Size resamples the picture into a new image, which belongs
            ' to the caller.
            NewPic = New Bitmap(MaxPic, New Size(NewWidth, NewHeight))
            Return NewPic
        Else
            Return MaxPic
        End If
    End Function
    ''' <summary>
    ''' Same scaling as GetMinPic, but with Int_SmallSize1 as the limit. Button14_Click uses it
    ''' before copying a picture into the images folder.
    ''' </summary>
    Private Function GetMinPic1(ByVal MaxPic As System.Drawing.Image) As System.Drawing.Image
        If MaxPic.Height > Int_SmallSize1 Or MaxPic.Width > Int_SmallSize1 Then
            Dim NewWidth, NewHeight As Integer
            Dim NewPic As Bitmap
            If MaxPic.Height > MaxPic.Width Then
                ' The short side is divided by the long side over Int_SmallSize1, while the long side
                ' is set to Int_SmallSize1. With 500, a picture 1000 wide and 2000 high becomes 250
                ' by 500.
                NewWidth = MaxPic.Width / (MaxPic.Height / Int_SmallSize1)
                NewHeight = Int_SmallSize1
            Else
                NewWidth = Int_SmallSize1
                ' With 500, a picture 2000 wide and 1000 high becomes 500 by 250. A picture 1000
                ' by 333 gives 333 / 2 = 166.5, which rounds to even, so 166.
                NewHeight = MaxPic.Height / (MaxPic.Width / Int_SmallSize1)
            End If
            NewPic = New Bitmap(MaxPic, New Size(NewWidth, NewHeight))
            Return NewPic
        Else
            Return MaxPic
        End If
    End Function
#End Region
End Class
