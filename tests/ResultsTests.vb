''' <summary>The results window Form8, the cover page Form9 and 查看中奖数据 (Form5).</summary>
Public Class ResultsTests
    ''' <summary>
    ''' Period key shared by the helpers and most tests: Win stores it in Q3 and Q11, and OpenForm8
    ''' puts it in Form1's period label so Form8 selects by it.
    ''' </summary>
    Private Const QiShu As String = "2024-05-01 10:00:00"

    ''' <summary>A winner row as Form3's InsertShuJu writes it, in the period QiShu.</summary>
    Private Shared Sub Win(ByVal name As String, ByVal mode As String, Optional ByVal q11 As String = QiShu, Optional ByVal q12 As String = "0")
        ' Columns are positional: Q3 and Q11 get the period, Q4 gets the name with the ÷≡√ suffix,
        ' Q6 the draw mode, Q12 the flag. The tests expect rows with Q12 = "1" to be left out of
        ' both Form8 and Form5.
        Db.Exec("insert into shuju(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10,Q11,Q12) values('1','新奖项',?,?,'/images/sys/a1.png',?,'1','1','1','',?,?)",
                q11, name & "÷≡√", mode, q11, q12)
    End Sub

    ''' <summary>Fills Form1's hidden labels and opens Form8, as Form3 does at the end of the event (Form3.6.vb:77-80).</summary>
    Private Shared Function OpenForm8(ByVal qiShu As String, ByVal mode As String) As Form
        UI.Forms.Form1.LChouJiangQiShu.Text = qiShu
        UI.Forms.Form1.LWenOrImgStr.Text = mode
        UI.Forms.Form1.LYiChouWanJiang.Text = 0
        Dim f8 As Form = UI.Forms.Form8
        f8.Show()
        ' The 300 ms wait gives Form8 time to close itself when the period is empty; its result is
        ' ignored here, and the caller waits longer when closing is expected.
        UI.WaitFor(Function() f8.IsDisposed, 300)
        Return f8
    End Function

    <Theory>
    <InlineData("文字抽奖")>
    <InlineData("图片抽奖")>
    Public Sub Form8ListsTheWinnersOfThePeriod(ByVal mode As String)
        UI.Reset()
        Win("张三", mode)
        Win("李四", mode)
        Win("王五", mode, "2024-04-01 09:00:00")
        ' 赵六 is in the right period but flagged, and 王五 is in an older period, so only 张三 and 李四
        ' should appear.
        Win("赵六", mode, q12:="1")
        ' Windowed (q46), with the shipped database's empty title.
        Db.Exec("update qnbase set q46='1'")
        UI.Run(Sub()
                   Dim f8 = OpenForm8(QiShu, mode)
                   Assert.True(f8.Visible)
                   Dim panel2 = f8.Controls("Panel2")
                   Dim shown = panel2.Controls.Cast(Of Control).Where(Function(c) c.Visible).ToList()
                   ' Names are the only two-character texts on Panel2, so this filter isolates
                   ' them; the expected order matches the insert order.
                   Assert.Equal({"张三", "李四"}, shown.Where(Function(c) c.Text.Length = 2).Select(Function(c) c.Text))
                   ' The header counts 2 because only two rows pass the period and flag filters.
                   Assert.Contains(shown, Function(c) c.Text.Contains("新奖项（2名）"))
                   ' Pictures are loaded only in picture mode; text mode shows none.
                   Assert.Equal(If(mode = "图片抽奖", 2, 0), shown.OfType(Of PictureBox).Count(Function(p) p.Image IsNot Nothing))
                   Assert.Empty(UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub Form8ClosesWithItsMessageWhenThePeriodHasNoWinners()
        UI.Reset()
        Win("张三", "文字抽奖", "2024-04-01 09:00:00")
        UI.Run(Sub()
                   Dim f8 = OpenForm8(QiShu, "文字抽奖")
                   ' The only winner is in another period, so Form8 must close itself and show one
                   ' message.
                   Assert.True(UI.WaitFor(Function() f8.IsDisposed, 2000))
                   Assert.Equal({"没有可显示的抽奖数据！"}, UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub CoverPageOpensOverForm3AndClosesToIt()
        UI.Reset()
        Db.Exec("update qnbase set Q105='0' where Q0=1")
        For i = 1 To 3
            Db.Exec("insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q7,Q9) values(?,'','','',0,?,?)", "名" & i, i, i)
        Next
        UI.Run(Sub()
                   Dim f1 = UI.Forms.Form1
                   f1.Show()
                   ' Form1's Lb should open the cover page topmost over an already visible Form3.
                   Raise(f1.Lb, "OnClick", EventArgs.Empty)
                   Dim f9 As Form = UI.Forms.Form9, f3 As Form = UI.Forms.Form3
                   Assert.True(f9.Visible AndAlso f9.TopMost AndAlso f3.Visible)
                   Raise(f9, "OnKeyUp", New KeyEventArgs(Keys.Escape))
                   Assert.True(UI.WaitFor(Function() f9.IsDisposed, 2000))
                   ' Closing the cover with Escape must hand focus back to Form3.
                   Assert.True(f3.Visible AndAlso f3.ContainsFocus)
               End Sub)
    End Sub

    <Fact>
    Public Sub CoverPageMenuOnTheFormSavesTheAutoLayout()
        UI.Reset()
        Db.Exec("update qnbase set Q111='5',Q112='7',Q137='9',Q138='11' where Q0=1")
        Db.Exec("insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q7,Q9) values('名1','','','',0,1,1)")
        UI.Run(Sub()
                   Dim f9 = UI.Forms.Form9
                   f9.Show()
                   RightClick(f9)
                   Dim auto = f9.ToolStripMenuItemMainAuto
                   Assert.True(auto.Available)
                   auto.PerformClick()
                   f9.ContextMenuStrip.Close()
               End Sub)
        ' Read after UI.Run returns, so the saved layout is checked once the form work has
        ' finished: the auto item overwrites all four preset values.
        Assert.Equal({"300", "", "100", "100"}, Db.Rows("select Q111,Q112,Q137,Q138 from qnbase where Q0=1")(0).Select(Function(v) CStr(v)))
    End Sub

    <Fact>
    Public Sub Form5ListsTheSavedWinnersNewestPeriodFirst()
        UI.Reset()
        Win("王五", "文字抽奖", "2024-04-01 09:00:00")
        Win("李四÷≡√13800000000", "文字抽奖")
        Win("赵六", "文字抽奖", q12:="1")
        UI.Run(Sub()
                   Raise(UI.Forms.Form1.Pd, "OnClick", EventArgs.Empty)
                   Dim f5 = UI.Forms.Form5
                   Assert.True(f5.Visible)
                   Dim rows = f5.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
                   ' Rows come newest period first, with 王五's older period last and flagged 赵六
                   ' absent. The ÷≡√ separator inside the name shows as a space, and the trailing
                   ' one is dropped.
                   Assert.Equal({QiShu & "|新奖项|李四 13800000000|" & QiShu, "2024-04-01 09:00:00|新奖项|王五|2024-04-01 09:00:00"}, rows)
               End Sub)
    End Sub
End Class
