' Continues the settings form: most handlers here take a control's value and store it under a key
' such as "Q33" through EditQNBase, EditJiangxXiang, EditJiangxXiangDuZi or EditTextSub. Nearly
' every store is gated on isFirstPostBack, so values set in code while that flag is False are not
' written back. Integer boxes are normalized before storing, and check boxes are saved as "0" or
' "1". Font buttons run FontDialog1 and save FontFun's encoding of the font plus a colour swatch.
' File pickers keep sounds and images under the program folder and store relative paths.
' QingChuJiang resets draw state in the qnbase table, and F10 in TJ0 writes a bingo.txt template.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A non-numeric entry clears the box. A numeric one is rounded by CInt to a whole number,
    ''' using round-half-to-even, so 2.5 becomes 2 and 3.5 becomes 4. A value outside the Int32
    ''' range clears the box as well.
    ''' </summary>
    Private Sub T33_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T33.TextChanged
        ' The store happens only while isFirstPostBack is True; when it is False the box can be
        ' filled in code without writing its value back.
        If isFirstPostBack = True Then
            Dim t As String = T33.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                ' Assigning the Integer to a String turns it back into text, so an entry such as
                ' "007", if IsIntegerText accepts it, is shown and stored as "7".
                t = CInt(t)
            End If
            ' When the normalized text differs from what was typed, this assignment raises
            ' TextChanged again before EditQNBase below runs.
            T33.Text = t
            ' The value stored is the box text after normalization, so an entry that fails the
            ' check is stored as an empty string.
            EditQNBase("Q33", T33.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same normalize-then-store steps as T33, under key Q27.
    ''' </summary>
    Private Sub T27_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T27.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T27.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T27.Text = t
            EditQNBase("Q27", T27.Text)
        End If
    End Sub

    Private Sub T50_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T50.TextChanged
        If isFirstPostBack = True Then
            ' Free text with no validation: whatever is in the box is stored under Q50 on every
            ' change.
            EditQNBase("Q50", T50.Text)
        End If
    End Sub

    Private Sub T51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T51.Click
        Try
            ' Seeding the dialog with the current font makes it open on that font; the ShowDialog
            ' result is not checked, so after Cancel the dialog still returns this font, and it is
            ' stored again unchanged.
            FontDialog1.Font = T51.Font
            FontDialog1.ShowDialog()
            T51.Font = FontDialog1.Font
            ' The text colour comes from the companion swatch T51c's BackColor, not from the
            ' dialog, so colour and font are chosen separately.
            T51.ForeColor = T51c.BackColor
            Dim tstr As String = ""
            ' FontFun merges the font and that colour into one string, and that string is what
            ' gets saved under Q51.
            tstr = FontFun(T51.Font, T51c.BackColor)
            ' Any exception from here or above is swallowed by the empty Catch, so the button can
            ' already show the new font even if nothing was stored.
            EditQNBase("Q51", tstr)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub T70_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T70.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T70.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T70.Text = t
            EditQNBase("Q70", T70.Text)
        End If
    End Sub


    Private Sub T71_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T71.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T71.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T71.Text = t
            EditQNBase("Q71", T71.Text)
        End If
    End Sub

    Private Sub T67_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T67.TextChanged
        If isFirstPostBack = True Then
            EditQNBase("Q67", T67.Text)
        End If
    End Sub


    ''' <summary>
    ''' Same font flow as T51, with colour from T72c and key Q72.
    ''' </summary>
    Private Sub T72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T72.Click
        Try
            FontDialog1.Font = T72.Font
            FontDialog1.ShowDialog()
            T72.Font = FontDialog1.Font
            T72.ForeColor = T72c.BackColor
            Dim tstr As String = ""
            tstr = FontFun(T72.Font, T72c.BackColor)
            EditQNBase("Q72", tstr)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub T68_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T68.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T68.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T68.Text = t
            EditQNBase("Q68", T68.Text)
        End If
    End Sub


    Private Sub T69_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T69.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T69.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T69.Text = t
            EditQNBase("Q69", T69.Text)
        End If
    End Sub


    Private Sub T9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T9.TextChanged
        If isFirstPostBack = True Then
            EditQNBase("Q9", T9.Text)
        End If
    End Sub


    ''' <summary>
    ''' Same font flow, with colour from T10c and key Q10.
    ''' </summary>
    Private Sub T10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T10.Click
        Try
            FontDialog1.Font = T10.Font
            FontDialog1.ShowDialog()
            T10.Font = FontDialog1.Font
            T10.ForeColor = T10c.BackColor
            Dim tstr As String = ""
            tstr = FontFun(T10.Font, T10c.BackColor)
            EditQNBase("Q10", tstr)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub T11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T11.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T11.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T11.Text = t
            EditQNBase("Q11", T11.Text)
        End If
    End Sub


    Private Sub T12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T12.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T12.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T12.Text = t
            EditQNBase("Q12", T12.Text)
        End If
    End Sub

    Private Sub T63_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T63.CheckedChanged
        If isFirstPostBack = True Then
            Dim t As String
            ' A checked box is stored as "0" and an unchecked one as "1"; T105, T119a and TJ42 use
            ' the same mapping.
            If T63.Checked = True Then
                t = "0"
            Else
                t = "1"
            End If
            EditQNBase("Q63", t)
        End If
    End Sub

    ''' <summary>
    ''' Same font flow, with colour from T64c and key Q64.
    ''' </summary>
    Private Sub T64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T64.Click
        Try
            FontDialog1.Font = T64.Font
            FontDialog1.ShowDialog()
            T64.Font = FontDialog1.Font
            T64.ForeColor = T64c.BackColor
            Dim tstr As String = ""
            tstr = FontFun(T64.Font, T64c.BackColor)
            EditQNBase("Q64", tstr)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub T65_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T65.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T65.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T65.Text = t
            EditQNBase("Q65", T65.Text)
        End If
    End Sub

    Private Sub T66_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T66.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T66.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T66.Text = t
            EditQNBase("Q66", T66.Text)
        End If
    End Sub

    Private Sub T53_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T53.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T53.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T53.Text = t
            EditQNBase("Q53", T53.Text)
        End If
    End Sub

    Private Sub T54_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T54.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T54.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T54.Text = t
            EditQNBase("Q54", T54.Text)
        End If
    End Sub

    Private Sub T55_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T55.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T55.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T55.Text = t
            EditQNBase("Q55", T55.Text)
        End If
    End Sub

    Private Sub T56_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T56.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T56.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T56.Text = t
            EditQNBase("Q56", T56.Text)
        End If

    End Sub

    Private Sub T52_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T52.ValueChanged
        If isFirstPostBack = True Then
            ' Zero or below is raised to 1, so the lowest value stored under Q52 is 1.
            If T52.Value <= 0 Then
                T52.Value = 1
            End If
            ' When Value was just raised, that assignment fired ValueChanged again, and the nested
            ' call stored 1 already; entering 0 therefore leads to two writes of 1.
            EditQNBase("Q52", T52.Value)
        End If
    End Sub

    ''' <summary>
    ''' Resets draw state: it updates the qnbase row whose q0 is 1, sets the status label to the
    ''' not-yet-started text, sets JXEdit to True and restores Form1's picture box background.
    ''' </summary>
    Public Sub QingChuJiang()
        Dim conn As OleDbConnection
        conn = New OleDbConnection
        conn.ConnectionString = DB_CnStr()
        ' Open runs before the Try, so if it throws, the exception leaves the method before any UI
        ' change.
        conn.Open()
        Try
            Dim myCommand As OleDbCommand
            myCommand = New OleDbCommand
            Dim strSQL As String
            ' The values are quoted, so q91 and q92 are written as text; only rows with q0 = 1
            ' change, and none if no such row exists.
            strSQL = "update qnbase set [q91]='-1',[q92]='0' where [q0]=1"
            myCommand = New OleDbCommand(strSQL, conn)
            myCommand.ExecuteNonQuery()
        Finally
            ' Finally closes the connection even when the UPDATE throws; that exception still
            ' propagates, so the label, JXEdit and image below are then left as they were.
            conn.Close()
        End Try
        conn = Nothing
        LZhuangTai.Text = "抽奖尚未开始"
        JXEdit = True
        Try
            ' The path is relative, so it resolves against the process's current directory, not
            ' Application.StartupPath; if the file cannot be loaded, the old background stays.
            Form1.Pb.BackgroundImage = Image.FromFile("images/sys/b1.png")
        Catch ex As Exception
        End Try
    End Sub


    Private Sub TJ0_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TJ0.KeyUp
        ' Only F10 pressed in TJ0 generates the template; other keys do nothing.
        If e.KeyCode = Keys.F10 Then
            Dim isb As String = ""
            ' The loop ends at UBound - 1, so the last element of JiangXiangArr gets no block;
            ' with {"A", "B", "C"}, blocks are written for A and B only.
            For kk As Integer = 0 To UBound(JiangXiangArr) - 1
                ' Each entry yields [if][name], [else][name] and [end][name] markers; three line
                ' breaks after each of the first two leave two empty lines to fill in.
                isb = isb & "[if][" & JiangXiangArr(kk) & "]" & vbCrLf & vbCrLf & vbCrLf & "[else][" & JiangXiangArr(kk) & "]" & vbCrLf & vbCrLf & vbCrLf & "[end][" & JiangXiangArr(kk) & "]" & vbCrLf
            Next
            ' The fixed bingo block ends the text with no trailing line break.
            isb = isb + "[if][bingo]" + vbCrLf + vbCrLf + vbCrLf + "[else][bingo]" + vbCrLf + vbCrLf + vbCrLf + "[end][bingo]"
            ' False means overwrite, so pressing F10 again replaces anything already typed into
            ' bingo.txt; the text is written as UTF-8.
            Dim sw As New System.IO.StreamWriter(Application.StartupPath + "/bingo.txt", False, System.Text.Encoding.UTF8)
            sw.Write(isb)
            sw.Close()
            sw.Dispose()
            MsgBox("内定文档生成成功" + vbCrLf + "请到软件文件夹下用记事本打开【bingo.txt】设置。" + vbCrLf + vbCrLf + LianXi)
        End If
    End Sub



    Private Sub T100_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T100.SelectedIndexChanged
        If isFirstPostBack = True Then
            ' The combo box's current text, not its index, is what gets stored.
            EditQNBase("Q100", T100.Text)
        End If
    End Sub


    Private Sub T103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T103.Click
        Try
            FontDialog1.Font = T103.Font
            FontDialog1.ShowDialog()
            T103.Font = FontDialog1.Font
            T103.ForeColor = T103c.BackColor
            Dim tstr As String = ""
            tstr = FontFun(T103.Font, T103c.BackColor)
            EditQNBase("Q103", tstr)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ' Clearing FileName first means a cancelled dialog leaves it empty, which the check
            ' below treats as no choice.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "声音文件(*.wav,.mp3)|*.wav;*.mp3"
            OpenFileDialog1.ShowDialog()
            Dim mp As String = Application.StartupPath
            Dim fp As String = OpenFileDialog1.FileName
            If fp <> "" Then
                ' A file already under the program folder is stored relative to it: with
                ' StartupPath C:\App and C:\App\Music\a.mp3, removing the prefix gives
                ' \Music\a.mp3, and dropping the first character gives Music\a.mp3.
                If Microsoft.VisualBasic.Left(fp, Len(mp)) = mp Then
                    fp = Microsoft.VisualBasic.Right(Replace(fp, mp, ""), Len(Replace(fp, mp, "")) - 1)
                Else
                    ' Other files are copied into the Music folder, replacing a file of the same
                    ' name, and are stored as "Music/" plus the file name.
                    File.Copy(fp, Application.StartupPath + "/Music/" + Path.GetFileName(OpenFileDialog1.FileName), True)
                    fp = "Music/" + Path.GetFileName(OpenFileDialog1.FileName)
                End If
                ' The relative path is saved under q104 before PlayMidiFile plays it as a preview.
                EditTextSub(fp, "q104", 1)
                PlayMidiFile(fp)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.LostFocus
        ' Leaving the button stops the preview; each stop call has its own Try, so a failure in
        ' one does not skip the other.
        Try
            SoundPlayer.Stop()
        Catch ex As Exception

        End Try
        Try
            StopMidi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same stop-preview steps when B4 loses focus.
    ''' </summary>
    Private Sub B4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B4.LostFocus
        Try
            SoundPlayer.Stop()
        Catch ex As Exception

        End Try
        Try
            StopMidi()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.LostFocus
        Try
            SoundPlayer.Stop()
        Catch ex As Exception

        End Try
        Try
            StopMidi()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same stop-preview steps when Button11 loses focus.
    ''' </summary>
    Private Sub Button11_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.LostFocus
        Try
            SoundPlayer.Stop()
        Catch ex As Exception

        End Try
        Try
            StopMidi()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub T119a_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T119a.CheckedChanged
        ' The layout changes below run even while isFirstPostBack is False, so the form matches a
        ' value loaded in code; only the store is gated.
        Dim t As String
        If T119a.Checked = True Then
            ' Checked selects the winner-list mode: the label names the winner-list font, and TJ42
            ' to TJ45, Label41, Label42 and Panel4 are hidden.
            t = "0"
            Label18.Text = "中奖名单字体"
            TJ42.Visible = False
            Label41.Visible = False
            TJ43.Visible = False
            Label42.Visible = False
            TJ44.Visible = False
            TJ45.Visible = False
            Panel4.Visible = False
        Else
            ' Unchecked stores "1", relabels the font as the photo-name font and shows those
            ' controls again.
            t = "1"
            Label18.Text = "照片名称字体"
            TJ42.Visible = True
            Label41.Visible = True
            TJ43.Visible = True
            Label42.Visible = True
            TJ44.Visible = True
            TJ45.Visible = True
            Panel4.Visible = True
        End If
        If isFirstPostBack = True Then
            EditQNBase("Q119", t)
        End If
    End Sub
    Private Sub TJ42_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ42.LostFocus
        ' This path writes through EditJiangxXiang only when CTB is checked, while CheckedChanged
        ' below always writes through EditJiangxXiangDuZi; with CTB checked, a toggle followed by
        ' leaving the box writes the value both ways.
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim ss As String
                If TJ42.Checked = True Then
                    ss = "0"
                Else
                    ss = "1"
                End If
                EditJiangxXiang("Q42", ss)
            End If
        End If
    End Sub

    Private Sub TJ42_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ42.CheckedChanged
        If isFirstPostBack = True Then
            Dim ss As String
            If TJ42.Checked = True Then
                ss = "0"
            Else
                ss = "1"
            End If
            EditJiangxXiangDuZi("Q42", ss)
        End If
    End Sub

    Private Sub TJ43_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ43.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim t As String = TJ43.Text
                If IsDBNull(t) Then
                    t = ""
                ElseIf IsNumeric(t) = False Then
                    t = ""
                Else
                    t = CInt(t)
                End If
                TJ43.Text = t
                ' The normalized text goes through EditJiangxXiang, unlike the TextChanged path,
                ' which uses EditJiangxXiangDuZi.
                EditJiangxXiang("Q43", TJ43.Text)
            End If
        End If
    End Sub

    Private Sub TJ43_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ43.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = TJ43.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            TJ43.Text = t
            EditJiangxXiangDuZi("Q43", TJ43.Text)
        End If
    End Sub


    Private Sub TJ44_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ44.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                Dim t As String = TJ44.Text
                If IsDBNull(t) Then
                    t = ""
                ElseIf IsNumeric(t) = False Then
                    t = ""
                Else
                    t = CInt(t)
                End If
                TJ44.Text = t
                EditJiangxXiang("Q44", TJ44.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to TJ44.TextChanged, pairing with the TJ44 LostFocus
    ''' handler above.
    ''' </summary>
    Private Sub T44_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ44.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = TJ44.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            TJ44.Text = t
            EditJiangxXiangDuZi("Q44", TJ44.Text)
        End If
    End Sub

    Private Sub TJ45_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ45.LostFocus
        If CTB.Checked = True Then
            If isFirstPostBack = True Then
                ' TJ45's text is written without validation, again only while CTB is checked.
                EditJiangxXiang("Q45", TJ45.Text)
            End If
        End If
    End Sub

    Private Sub TJ45_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TJ45.SelectedIndexChanged
        If isFirstPostBack = True Then
            EditJiangxXiangDuZi("Q45", TJ45.Text)
        End If
    End Sub
    Private Sub T105_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T105.CheckedChanged
        If isFirstPostBack = True Then
            Dim t As String
            If T105.Checked = True Then
                t = "0"
                ' Form1's T105 is kept in step with this box before the "0" or "1" value is saved.
                Form1.T105.Checked = True
            Else
                Form1.T105.Checked = False
                t = "1"
            End If
            EditQNBase("Q105", t)
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "All Image Files|*.bmp;*.gif;*.jpeg;*.jpg;*.png"
            OpenFileDialog1.ShowDialog()
            ' An empty FileName means the dialog was cancelled, because it was cleared before
            ' showing.
            If OpenFileDialog1.FileName <> "" Then
                Dim p As String
                Dim tstr As String
                ' With StartupPath removed, characters 2 to 7 are tested for "images":
                ' C:\App\images\x.png becomes \images\x.png, matches, and is stored as
                ' images\x.png without copying.
                If Mid(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), 2, 6) = "images" Then
                    tstr = Microsoft.VisualBasic.Right(Replace(OpenFileDialog1.FileName, Application.StartupPath, ""), Len(Replace(OpenFileDialog1.FileName, Application.StartupPath, "")) - 1)
                Else
                    p = Application.StartupPath + "/images/"
                    ' Any other image goes through GetMinPic and the result is saved into the
                    ' images folder under the original file name; both images are then disposed,
                    ' so the source file is released.
                    Dim src As Image = Image.FromFile(OpenFileDialog1.FileName)
                    Dim kk As Image = GetMinPic(src)
                    kk.Save(p + Path.GetFileName(OpenFileDialog1.FileName))
                    kk.Dispose()
                    src.Dispose()
                    kk = Nothing
                    tstr = "images/" + Path.GetFileName(OpenFileDialog1.FileName)
                End If
                ' The relative path is saved under q106 before the preview is built, so a preview
                ' failure below does not undo the save.
                EditTextSub(tstr, "q106", 1)
                Try
                    Dim ii1 As Image = Image.FromFile(Application.StartupPath + "/" + tstr)
                    ' The preview is 2 pixels smaller than the button in each dimension, e.g. 100
                    ' by 40 for a 102 by 42 button; the loaded image is disposed right after, so
                    ' the file is not held open.
                    Dim bb1 As New Bitmap(ii1, Button12.Width - 2, Button12.Height - 2)
                    ii1.Dispose()
                    Button12.Image = bb1
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Errors from loading, GetMinPic or saving land here and are shown with advice to
            ' close the draw screen and try again.
            MsgBox(ex.Message + vbCrLf + "请关闭抽奖界面后重试。" + vbCrLf + vbCrLf + LianXi)
        End Try
    End Sub


    Private Sub T107_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T107.SelectedIndexChanged
        If isFirstPostBack = True Then
            EditQNBase("Q107", T107.Text)
        End If
    End Sub


    ''' <summary>
    ''' Same sound-picking flow as Button5, saved under q108.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "声音文件(*.wav,.mp3)|*.wav;*.mp3"
            OpenFileDialog1.ShowDialog()
            Dim mp As String = Application.StartupPath
            Dim fp As String = OpenFileDialog1.FileName
            If fp <> "" Then
                If Microsoft.VisualBasic.Left(fp, Len(mp)) = mp Then
                    fp = Microsoft.VisualBasic.Right(Replace(fp, mp, ""), Len(Replace(fp, mp, "")) - 1)
                Else
                    File.Copy(fp, Application.StartupPath + "/Music/" + Path.GetFileName(OpenFileDialog1.FileName), True)
                    fp = "Music/" + Path.GetFileName(OpenFileDialog1.FileName)
                End If
                EditTextSub(fp, "q108", 1)
                PlayMidiFile(fp)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Stored as typed, with no validation.
    ''' </summary>
    Private Sub T109_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T109.TextChanged
        If isFirstPostBack = True Then
            EditQNBase("Q109", T109.Text)
        End If
    End Sub


    Private Sub T113_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T113.TextChanged
        If isFirstPostBack = True Then
            EditQNBase("Q113", T113.Text)
        End If
    End Sub


    Private Sub T111_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T111.TextChanged
        If isFirstPostBack = True Then
            Dim t As String = T111.Text
            If IsDBNull(t) Then
                t = ""
            ElseIf IsIntegerText(t) = False Then
                t = ""
            Else
                t = CInt(t)
            End If
            T111.Text = t
            ' Normalized like T33 and stored under Q111.
            EditQNBase("Q111", T111.Text)
        End If
    End Sub


End Class
