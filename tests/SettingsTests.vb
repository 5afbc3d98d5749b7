''' <summary>The settings window (Form2), opened from Form1's 抽奖设置, and the password window (Form7).</summary>
Public Class SettingsTests
    ''' <summary>Form1 shown, 抽奖设置 clicked: the settings window as the user reaches it.</summary>
    Private Shared Function OpenSettings() As valviza.Form2
        UI.Forms.Form1.Show()
        ' Pa is Form1's settings button; without a password set it opens Form2 directly.
        Click(UI.Forms.Form1.Pa)
        Assert.True(UI.Forms.Form2.Visible)
        Return UI.Forms.Form2
    End Function

    ''' <summary>Form1's 启动抽奖 (the trial notice answered): the draw window, over a list of 40 names.</summary>
    Private Shared Function OpenDraw() As valviza.Form3
        ' Each call adds 40 more names, so it is called at most once per test.
        For i = 1 To 40
            Db.Exec("insert into mingdan(q1,q3,q4,q5,q7,q9) values(?,'','',0,?,?)", "人" & i, i, i)
        Next
        Click(UI.Forms.Form1.Pb)
        ' Form3 appears only after the trial notice is answered, hence the wait instead of a
        ' direct check.
        Assert.True(UI.WaitFor(Function() UI.Forms.Form3.Visible))
        Return UI.Forms.Form3
    End Function

    ''' <summary>
    ''' Climbs Parent links up to the enclosing tab page. The control must lie inside a TabPage, or
    ''' the walk reaches Nothing and c.Parent throws.
    ''' </summary>
    Private Shared Function TabOf(ByVal c As Control) As TabPage
        Do Until TypeOf c Is TabPage
            c = c.Parent
        Loop
        Return c
    End Function

    ''' <summary>The next open-file dialog picks path, as a user typing it and pressing Open.</summary>
    Private Shared Sub PickFile(ByVal path As String)
        OnDialog(Sub(d)
                     ' The editable drop-down combo box is the file-name box of the dialog.
                     d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                     d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                 End Sub)
    End Sub

    <Fact>
    Public Sub OpensWithTheSavedSettingsAndDragsByItsSurface()
        UI.Reset()
        ' The test expects q13 = '1' to leave T13 unchecked, and q119 = '1' to check T119b, which
        ' switches Label18 to the photo caption.
        Db.Exec("update qnbase set q20='公司年会', q15='250', q13='1', q119='1' where q0=1")
        Db.Exec("update jiangxiang set q1='特等奖', q18='3', q19='2', q20='1'")
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   Assert.Equal("公司年会", f.T20.Text)
                   ' NumericUpDown.Value is Decimal, hence 250D.
                   Assert.Equal(250D, f.T15.Value)
                   Assert.False(f.T13.Checked)
                   Assert.True(f.T119b.Checked)
                   Assert.Equal("照片名称字体", f.Label18.Text)
                   Assert.Equal({"特等奖"}, f.ListBox1.Items.Cast(Of String))
                   Assert.Equal({"特等奖", "3", "2", "1"}, {f.TJ1.Text, f.TJ18.Text, f.TJ19.Text, f.TJ20.Text})
                   ' Opening saved nothing over what it read.
                   Assert.Equal("公司年会", Db.Scalar("select q20 from qnbase"))

                   Dim start = f.Location
                   ' Dragging: a press at (10,10) then a move to (40,30) should shift the form by
                   ' the difference, (30,20).
                   Raise(f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                   Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
                   Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
                   Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                   ' After the button is released, moving the mouse must not move the form
                   ' further.
                   Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 70, 70, 0))
                   Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
               End Sub)
    End Sub

    <Fact>
    Public Sub TiersAddedNamedCountedAndMovedAreWhatTheDrawShows()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   f.TJ1.Text = "二等奖"
                   f.TJ18.Value = 5
                   f.TJ19.Value = 8
                   f.TJ20.Value = 7
                   ' On leaving TJ19, the test expects the entered 8 and 7 both to come down to
                   ' TJ18's 5.
                   Raise(f.TJ19, "OnLostFocus", EventArgs.Empty)
                   Assert.Equal({"5", "5", "5"}, {f.TJ18.Text, f.TJ19.Text, f.TJ20.Text})

                   Click(f.btnAdd)
                   Assert.Equal({"二等奖", "新奖项"}, f.ListBox1.Items.Cast(Of String))
                   ' A new tier is appended as 新奖项 and selected, so the field edits below apply to
                   ' it.
                   Assert.Equal(1, f.ListBox1.SelectedIndex)
                   Assert.Equal("新奖项", f.TJ1.Text)
                   f.TJ1.Text = "一等奖"
                   f.TJ18.Value = 2
                   f.TJ19.Value = 2
                   f.TJ20.Value = 1
                   ' Renaming through TJ1 updates the list entry at once, without a separate save.
                   Assert.Equal({"二等奖", "一等奖"}, f.ListBox1.Items.Cast(Of String))
                   Click(f.btnUp)
                   Assert.Equal({"一等奖", "二等奖"}, f.ListBox1.Items.Cast(Of String))
                   ' Moving up also rewrites the q8 sort key in the database, which is the order
                   ' the draw window reads.
                   Assert.Equal({"一等奖", "二等奖"}, Db.Rows("select q1 from jiangxiang order by q8").Select(Function(r) CStr(r(0))))
                   ' Typing a name after the move keeps the moved tier selected.
                   f.TJ1.Text = "特等奖"
                   Assert.Equal(0, f.ListBox1.SelectedIndex)
                   Assert.Equal({"特等奖", "二等奖"}, f.ListBox1.Items.Cast(Of String))

                   f.ListBox1.SelectedIndex = 1
                   ' Reselecting and clicking loads the stored values back into the fields,
                   ' proving the earlier edits were saved.
                   Click(f.ListBox1)
                   Assert.Equal({"二等奖", "5", "5", "5"}, {f.TJ1.Text, f.TJ18.Text, f.TJ19.Text, f.TJ20.Text})

                   Dim d = OpenDraw()
                   ' Form3 lists the tiers in q8 order.
                   Assert.Equal({"特等奖", "二等奖"}, d.ComboBox1.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Q1"))))
                   ' Per-tier arrays follow q8 order: 一等奖 keeps (2,2,1) from q18, q19 and q20, and
                   ' 二等奖 keeps the clamped (5,5,5). Take(2) ignores any further slots.
                   Assert.Equal({"2", "5"}, CType(Field(d, "JiangXiangZhongJiangRenShuArr"), Object()).Take(2).Select(Function(o) CStr(o)))
                   Assert.Equal({"2", "5"}, CType(Field(d, "MeiPingXianShiArr"), Object()).Take(2).Select(Function(o) CStr(o)))
                   Assert.Equal({"1", "5"}, CType(Field(d, "LieShuArr"), Object()).Take(2).Select(Function(o) CStr(o)))
               End Sub)
    End Sub

    <Fact>
    Public Sub TierFieldsSaveToTheSelectedTierOrToAllWithSyncAndOneTierMustRemain()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   Click(f.btnAdd)
                   ' ids(0) is the original tier and ids(1) the one just added and selected.
                   Dim ids = Db.Rows("select q0 from jiangxiang order by q8").Select(Function(r) CLng(r(0))).ToArray()
                   f.TJ14.Text = "2.6"
                   f.TJ28.Text = "x"
                   f.TJ12.Checked = False
                   f.TJ35.SelectedItem = "左对齐"
                   ' Edits land only on the selected tier. The test expects "2.6" to be stored as
                   ' "3" and the typed "x" to leave "r".
                   Assert.Equal({"3", "r", "1", "左对齐"}, Db.Rows("select q14, q28, q12, q35 from jiangxiang where q0=?", ids(1)).Single())
                   ' The unselected tier keeps its own values untouched.
                   Assert.Equal({"175", "r", "0", "居中对齐"}, Db.Rows("select q14, q28, q12, q35 from jiangxiang where q0=?", ids(0)).Single())

                   ' With CTB checked, leaving TJ16 writes its value to every tier.
                   f.CTB.Checked = True
                   f.TJ16.Text = "99"
                   Raise(f.TJ16, "OnLostFocus", EventArgs.Empty)
                   Assert.Equal({"99", "99"}, Db.Rows("select q16 from jiangxiang").Select(Function(r) CStr(r(0))))

                   f.ListBox1.SelectedIndex = 0
                   Click(f.btnMove)
                   ' btnMove deletes the selected tier, ids(0), leaving only ids(1).
                   Assert.Equal({ids(1)}, Db.Rows("select q0 from jiangxiang").Select(Function(r) CLng(r(0))))
                   Assert.Equal({"新奖项"}, f.ListBox1.Items.Cast(Of String))
                   Click(f.btnMove)
                   ' Deleting the last tier is refused with a message, and the row count stays 1.
                   Assert.StartsWith("请注意：必须保留至少一个奖项！", UI.Messages.Single())
                   Assert.Equal(1L, Db.Scalar("select count(*) from jiangxiang"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportMakesOneTierPerLineFromTheChosenTemplate()
        UI.Reset()
        ' The template tier's q18 and q16 values are expected to be copied onto each imported
        ' tier.
        Db.Exec("update jiangxiang set q1='模板', q18='9', q16='123'")
        ' GB2312 bytes with a blank middle line: only the two non-empty lines should become tiers.
        Dim file = TempFile("tiers.txt", Text.Encoding.GetEncoding("GB2312").GetBytes("三等奖" & vbCrLf & vbCrLf & "四等奖" & vbCrLf))
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   Click(f.btnAdd)
                   ' Index 0 chooses the first tier, 模板, as the template for the import.
                   f.ComboBox1.SelectedIndex = 0
                   ' btnDao (导入分类) is hidden by the designer (Visible = False): its handler is raised.
                   Click(f.btnDao)
                   Assert.True(f.Panel6.Visible)
                   PickFile(file)
                   ' B2 opens the file dialog that PickFile answers.
                   Click(f.B2)
                   Assert.Equal("恭喜，共成功导入2条分类", UI.Messages.Single())
                   Assert.False(f.Panel6.Visible)
                   Assert.Equal({"模板", "新奖项", "三等奖", "四等奖"}, f.ListBox1.Items.Cast(Of String))
                   ' The last imported tier ends up selected.
                   Assert.Equal("四等奖", f.TJ1.Text)
                   ' A second pick cancelled imports nothing.
                   OnDialog(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
                   Click(f.B2)
                   ' Cancelling adds no message and no tiers.
                   Assert.Single(UI.Messages)
                   Assert.Equal(4, f.ListBox1.Items.Count)
                   Assert.Equal({"三等奖", "9", "123", "四等奖", "9", "123"},
                                Db.Rows("select q1, q18, q16 from jiangxiang where q1 like '%等奖' order by q8").SelectMany(Function(r) r.Select(Function(o) CStr(o))))
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsSavedOnChangeAreWhatTheDrawWindowApplies()
        UI.Reset()
        ' A picture of its own folder, gone once picked: Mono's file dialog makes thumbnails of the
        ' pictures in the folder it lists on a thread that can deadlock with its Open button.
        Dim pngDir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim png = IO.Path.Combine(pngDir, "bg.png")
        Using bg As New Bitmap(800, 400)
            bg.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim copied = IO.Path.Combine(Application.StartupPath, "images/bg.png")
        ' Both the old copy and q166 are cleared first, so the later checks prove this run wrote
        ' them.
        IO.File.Delete(copied)
        Db.Exec("update qnbase set q166=''")
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   Click(f.T13)
                   f.T15.Value = 250
                   f.T20.Text = "公司年会"
                   ' The handler answers the font dialog that T21 opens, choosing size 28.
                   OnDialog(Sub(d)
                                d.Controls.OfType(Of ListBox).First(Function(l) l.Items.Contains("28")).SelectedItem = "28"
                                d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                            End Sub)
                   f.T21.PerformClick()
                   Assert.Equal(28.0F, f.T21.Font.Size)
                   PickFirstColour()
                   Click(f.T83c)
                   ' After the colour pick and T83c, q166 is expected to hold 16 numeric
                   ' comma-separated entries.
                   Assert.Equal(16, CStr(Db.Scalar("select q166 from qnbase")).Split(","c).Count(Function(c) IsNumeric(c)))
                   f.T33.Text = "99999999999"
                   ' The test expects an 11-digit value to be rejected and the box cleared.
                   Assert.Equal("", f.T33.Text)
                   PickFile(png)
                   f.Button1.PerformClick()
                   ' The source folder is deleted before the check, so the file must exist as a
                   ' copy under images/, saved as a relative path in q1.
                   IO.Directory.Delete(pngDir, True)
                   Assert.True(IO.File.Exists(copied))
                   Assert.Equal("images/bg.png", Db.Scalar("select q1 from qnbase"))
                   Click(f.T119b)
                   Assert.Equal("1", Db.Scalar("select q119 from qnbase"))

                   ' Form3 applies the saved settings when it opens: q20 as title and label, T15
                   ' as the timer interval in ms, the chosen font size and colour, the copied
                   ' background, and picture mode from q119.
                   Dim d3 = OpenDraw()
                   Assert.Equal("公司年会", d3.Text)
                   Assert.Equal(FormBorderStyle.Sizable, d3.FormBorderStyle)
                   Assert.Equal(250, d3.Timer1.Interval)
                   Assert.Equal("公司年会", d3.L20.Text)
                   Assert.Equal(28.0F, d3.L20.Font.Size)
                   Assert.Equal(Color.FromArgb(255, 128, 128).ToArgb(), d3.LZhuangTai.ForeColor.ToArgb())
                   Assert.Equal(New Size(800, 400), d3.BackgroundImage.Size)
                   Assert.Equal("图片抽奖", Field(d3, "WenOrImgStr"))
               End Sub)
    End Sub

    <Fact>
    Public Sub MusicPicksAreCopiedIntoMusicAndTheClearButtonsRemoveThem()
        UI.Reset()
        Dim song = TempFile("song.mp3", {1, 2, 3})
        Dim music = IO.Path.Combine(Application.StartupPath, "Music/song.mp3")
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   f.GJSetBox1.Checked = True
                   ' Each tuple holds a music button, the qnbase column it fills, and the panel
                   ' that clears that column.
                   Dim picks = {(f.Button11, "q4", f.Panel10), (f.B4, "q17", f.Panel11), (f.Button9, "q8", f.Panel12),
                                (f.Button5, "q104", f.Panel14), (f.Button3, "q108", f.Panel13)}
                   For Each p In picks
                       ' Deleting the copy before each pick proves that this button made the copy.
                       IO.File.Delete(music)
                       ' The tab holding the button is selected first, so the dialog is reached as
                       ' a user would reach it.
                       f.TabControl1.SelectedTab = TabOf(p.Item1)
                       PickFile(song)
                       p.Item1.PerformClick()
                       Assert.True(IO.File.Exists(music), p.Item2)
                       Assert.Equal("Music/song.mp3", Db.Scalar("select " & p.Item2 & " from qnbase"))
                   Next
                   For Each p In picks
                       f.TabControl1.SelectedTab = TabOf(p.Item3)
                       ' The queued Yes answers the confirmation that the clear panel asks before
                       ' emptying the column.
                       UI.Answers.Enqueue(DialogResult.Yes)
                       Click(p.Item3)
                       Assert.Equal("", Db.Scalar("select " & p.Item2 & " from qnbase"))
                       ' A cleared entry hides its clear panel.
                       Assert.False(p.Item3.Visible)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordSetInForm7IsAskedByTheNextLogin()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   Click(f.Label122)
                   Dim pw = UI.Forms.Form7
                   Assert.True(pw.Visible)
                   pw.T18a.Text = "abc"
                   pw.T18b.Text = "abd"
                   pw.Button1.PerformClick()
                   Assert.Equal("两次输入的新密码不一致", UI.Messages.Single())
                   ' On a mismatch, q18 stays NULL: nothing is saved.
                   Assert.Equal(DBNull.Value, Db.Scalar("select q18 from qnbase"))
                   pw.T18b.Text = "abc"
                   pw.Button1.PerformClick()
                   Assert.Equal("恭喜您，修改密码成功。", UI.Messages.Last())
                   ' A matching pair saves the password, shows the success message and closes
                   ' Form7.
                   Assert.True(pw.IsDisposed)
                   Click(f.GuanBi)
                   ' With a password now set, Pa opens the Form4 login instead of the settings
                   ' window.
                   Click(UI.Forms.Form1.Pa)
                   Dim login = UI.Forms.Form4
                   Assert.True(login.Visible)
                   Assert.False(UI.Forms.Form2.Visible)
                   login.T18.Text = "abc"
                   ' Enter in the password box submits; the right password opens Form2 and
                   ' disposes the login.
                   Raise(login.T18, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                   Assert.True(UI.Forms.Form2.Visible)
                   Assert.True(login.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub NameListButtonOpensTheNameListWindow()
        UI.Reset()
        UI.Run(Sub()
                   Click(OpenSettings().Pb)
                   Assert.True(UI.Forms.Form6.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SeparatorLineIsDrawnBetweenItsRowsAsTheFormScales()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = OpenSettings()
                   f.TabControl1.SelectedTab = f.TabPage3
                   Dim line = f.LineShape1
                   ' Under the 隐藏号码位 row, over the 抽奖保护时间间隔 row, across the whole tab page.
                   Assert.InRange(line.Y1, f.T6.Bottom + 1, f.T145.Top - 1)
                   Assert.InRange(line.X2, f.T164.Right, f.TabPage3.Width)
                   Dim c = f.ShapeContainer1
                   Using bmp As New Bitmap(c.Width, c.Height)
                       c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
                       ' The pixel 5 px inside the line's end on row Y1 must be the shadow colour,
                       ' while 3 px above must not, so the line is thin and sits at Y1.
                       Assert.Equal(SystemColors.ButtonShadow.ToArgb(), bmp.GetPixel(line.X2 - 5, line.Y1).ToArgb())
                       Assert.NotEqual(SystemColors.ButtonShadow.ToArgb(), bmp.GetPixel(line.X2 - 5, line.Y1 - 3).ToArgb())
                   End Using
               End Sub)
    End Sub
End Class
