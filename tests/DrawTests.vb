''' <summary>The draw (Form3) as a user runs it from Form1, on the shipped database plus each test's names and prizes.</summary>
Public Class DrawTests
    ''' <summary>Names N1..Nn, as Form6 inserts them; Nk gets mingdan.q0 = k.</summary>
    Private Shared Sub Names(ByVal n As Integer)
        ' Every name starts with q5 = 0; RoundFromForm1SavesItsWinners reads q5 = 1 as drawn, and
        ' NameListTests counts q5 = 2 as voided.
        For i = 1 To n
            Db.Exec("insert into mingdan(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10) values(?,'','','',0,'',0,'',0,'')", "N" & i)
        Next
    End Sub

    ''' <summary>Replaces the prizes with (name, winners, per screen) triples, as Form2 adds them; the last one is drawn first.</summary>
    Private Shared Sub Prizes(ParamArray ByVal p As Object())
        Db.Exec("delete from jiangxiang")
        ' The flat ParamArray is read in steps of three. For Prizes("一等奖",1,1,"二等奖",2,2) the loop
        ' runs at i = 0 and i = 3, and i \ 3 gives the two prizes Q8 values 0 and 1.
        For i = 0 To p.Length - 1 Step 3
            ' Q18 takes the winner count and Q19 the per-screen count, both as text; Q25 is the
            ' name plus 品, which a saved winner's q10 is later asserted to equal.
            Db.Exec("insert into jiangxiang(Q1,Q8,Q12,Q14,Q16,Q18,Q19,Q20,Q22,Q23,Q24,Q25,Q27,Q28,Q35,Q36,Q38,Q39,Q40,Q41,Q42,Q43,Q44) values(?,?,'0','175','320',?,?,'1','10','20','0',?,'300','r','居中对齐','0','200','200','350','r','0','220','220')",
                    p(i), i \ 3, CStr(p(i + 1)), CStr(p(i + 2)), p(i) & "品")
        Next
    End Sub

    Private Shared Function PrizeId(ByVal name As String) As String
        ' When no prize has that name, Scalar returns Nothing and CStr turns it into an empty
        ' string.
        Return CStr(Db.Scalar("select q0 from jiangxiang where q1=?", name))
    End Function

    Private Shared Function Q(ByVal col As String) As String
        ' col is pasted into the SQL text rather than bound, so it must be one of the column names
        ' the tests pass in.
        Return CStr(Db.Scalar("select " & col & " from qnbase where q0=1"))
    End Function

    ''' <summary>Winners saved and not voided, in order.</summary>
    Private Shared Function Winners(Optional ByVal prize As String = Nothing) As List(Of String)
        ' The prize is bound twice, once for the "? is null" test and once for the match, so
        ' Nothing returns the winners of every prize. Each saved q4 ends in the marker ÷≡√, which
        ' is stripped before comparing with names.
        Return Db.Rows("select q4 from shuju where q12='0' and (? is null or q2=?) order by q0", prize, prize).Select(Function(r) Replace(CStr(r(0)), "÷≡√", "")).ToList()
    End Function

    Private Shared Sub Key(ByVal k As Keys)
        ' The KeyEventArgs carries only k, with no modifiers, and goes to Form3's OnKeyUp.
        Raise(UI.Forms.Form3, "OnKeyUp", New KeyEventArgs(k))
    End Sub

    ''' <summary>Form1 启动抽奖 (the label, which shows no trial message) and the draw window it opens.</summary>
    Private Shared Function Open() As valviza.Form3
        UI.Forms.Form1.Show()
        ' Lb is clicked rather than Pb: in RoundFromForm1SavesItsWinners, Pb brings up the trial
        ' message first.
        Click(UI.Forms.Form1.Lb)
        Return UI.Forms.Form3
    End Function

    ''' <summary>Start, stop, and wait for Timer5 to save the round.</summary>
    Private Shared Sub Round(ByVal f As valviza.Form3)
        Key(Keys.Space)
        Key(Keys.Space)
        ' The second Space stops the roll, but the database reads that follow are only valid once
        ' Timer5 has switched itself off.
        Assert.True(UI.WaitFor(Function() Not f.Timer5.Enabled))
    End Sub

    Private Shared Function Shown(ByVal f As valviza.Form3) As List(Of String)
        ' Like treats * as any text, so this picks every winner label on Panel1 whose name starts
        ' with JX_ and ends with _0.
        Return f.Panel1.Controls.Cast(Of Control).Where(Function(c) c.Name Like "JX_*_0").Select(Function(c) c.Text).ToList()
    End Function

    Private Shared Function IsOpen(ByVal name As String) As Boolean
        ' A form that is hidden or disposed but still listed in OpenForms counts as closed.
        Return Application.OpenForms.Cast(Of Form).Any(Function(x) x.Name = name AndAlso Not x.IsDisposed AndAlso x.Visible)
    End Function

    <Fact>
    Public Sub RoundFromForm1SavesItsWinners()
        UI.Reset()
        Names(6)
        ' 二等奖 is inserted last and so is drawn first: two winners, both on one screen, in a single
        ' round.
        Prizes("一等奖", 1, 1, "二等奖", 2, 2)
        Db.Exec("update qnbase set q20='年会抽奖', q146='0', q57='0'")
        UI.Run(Sub()
                   UI.Forms.Form1.Show()
                   Click(UI.Forms.Form1.Pb)
                   ' Opening from Pb must show exactly one message, the trial limit to the first
                   ' 30 numbers.
                   Assert.Contains("只能在前30个号码中抽取", UI.Messages.Single())
                   Dim f = UI.Forms.Form3
                   Assert.True(f.Visible)
                   Assert.Equal(Screen.FromControl(f).Bounds.Size, f.Size)
                   Assert.True(f.L20.Visible AndAlso f.L20.Text = "年会抽奖" AndAlso f.L20.Right <= f.Width)
                   Assert.True(f.PanelButton.Visible AndAlso f.PanelButton.Bottom <= f.Height)
                   Assert.Equal("抽奖尚未开始！", f.LZhuangTai.Text)

                   Click(f.PanelButton)
                   Assert.Equal("二等奖", f.LJXName.Text)
                   Assert.StartsWith("正在抽取【二等奖】", f.LZhuangTai.Text)
                   Dim rolling = Shown(f)
                   Assert.True(rolling.All(Function(s) s Like "N#*"))
                   ' Within 2000 ms the labels must differ from the first ones captured, which
                   ' proves the names roll before the stop.
                   Assert.True(UI.WaitFor(Function() Not Shown(f).SequenceEqual(rolling), 2000))
                   Click(f.PanelButton)
                   ' The labels are read right after the stop click, before Timer5 saves, to
                   ' compare with the saved rows.
                   Dim onScreen = Shown(f)
                   Assert.True(UI.WaitFor(Function() Not f.Timer5.Enabled))

                   Dim rows = Db.Rows("select q1,q2,q3,q4,q7,q9,q10,q11,q12 from shuju order by q0")
                   Assert.Equal(2, rows.Count)
                   For Each r In rows
                       Dim name = Replace(CStr(r(3)), "÷≡√", "")
                       ' Per row: q1 is the prize id, q2 its name, q4 the name with the marker, q7
                       ' the round, q9 the number after N, q10 the prize's Q25 text, q11
                       ' qnbase.q90, and q12 "0" for not voided. For N4, q9 is "4".
                       Assert.Equal({PrizeId("二等奖"), "二等奖", name & "÷≡√", "1", Mid(name, 2), "二等奖品", Q("q90"), "0"},
                                    {r(0), r(1), r(3), r(4), r(5), r(6), r(7), r(8)}.Select(Function(v) CStr(v)))
                       Assert.True(IsDate(r(2)))
                   Next
                   Assert.Equal(onScreen.OrderBy(Function(s) s), Winners().OrderBy(Function(s) s))
                   Assert.Equal(2, Winners().Distinct().Count())
                   ' The numbers after N are the mingdan q0 keys, so this proves that exactly the
                   ' winners' rows got q5 = 1.
                   Assert.Equal(Winners().Select(Function(s) Mid(s, 2)).OrderBy(Function(s) s),
                                Db.Rows("select q0 from mingdan where q5=1").Select(Function(r) CStr(r(0))).OrderBy(Function(s) s))
                   ' After this one round the counters stand at q91 = 1 and q92 = 2, the prize's
                   ' two winners.
                   Assert.Equal({"1", "2"}, {Q("q91"), Q("q92")})
               End Sub)
    End Sub

    <Fact>
    Public Sub EventEndsAfterTheLastPrizeAndForm1OffersContinueOrRestart()
        UI.Reset()
        Names(3)
        ' Three names for three winners in total, so two rounds use up every name.
        Prizes("一等奖", 1, 1, "二等奖", 2, 2)
        Db.Exec("update qnbase set q93='0', q94='0'")
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   Assert.Equal({"1", "2"}, {Q("q91"), Q("q92")})
                   Round(f)
                   ' Rows in save order: the two 二等奖 winners from round one, then 一等奖.
                   Assert.Equal({"二等奖", "二等奖", "一等奖"}, Db.Rows("select q2 from shuju order by q0").Select(Function(r) CStr(r(0))))
                   Assert.Equal({"N1", "N2", "N3"}, Winners().OrderBy(Function(s) s))
                   ' A Space after the last prize starts no round. q91 becomes -2, and the status
                   ' shows q90 in brackets with the ended text.
                   Key(Keys.Space)
                   Assert.Equal("-2", Q("q91"))
                   Assert.Equal("[" & Q("q90") & "]抽奖活动已结束。", f.LZhuangTai.Text)
                   Assert.True(f.Panel16.Visible)
                   ' Button7 on the end panel hides Panel16, opens Form8 and fills Form1's labels
                   ' with q90, 文字抽奖 and 0.
                   f.Button7.PerformClick()
                   Assert.True(IsOpen("Form8") AndAlso Not f.Panel16.Visible)
                   Assert.Equal({Q("q90"), "文字抽奖", "0"}, {UI.Forms.Form1.LChouJiangQiShu.Text, UI.Forms.Form1.LWenOrImgStr.Text, UI.Forms.Form1.LYiChouWanJiang.Text})
                   Key(Keys.Escape)
                   Assert.False(IsOpen("Form3"))

                   UI.Forms.Form1.Close()
                   UI.Forms.Form1.Show()
                   ' Once the event has run, Form1's Lb reads 继续当前抽奖.
                   Assert.Equal("继续当前抽奖", UI.Forms.Form1.Lb.Text)
                   ' The two answers are queued in the order Pc's dialogs are expected, the Yes
                   ' going to the question whether to start a new draw.
                   UI.Answers.Enqueue(DialogResult.OK)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(UI.Forms.Form1.Pc)
                   Assert.Contains("是否开启新的抽奖？", UI.Messages)
                   Assert.True(UI.WaitFor(Function() IsOpen("Form3")))
                   Assert.Equal("抽奖尚未开始！", UI.Forms.Form3.LZhuangTai.Text)
                   ' Starting anew sets q91 to -1 and q92 to 0, and clears every name's q5 back to
                   ' 0.
                   Assert.Equal({"-1", "0", "0"}, {Q("q91"), Q("q92"), CStr(Db.Scalar("select count(*) from mingdan where q5<>0"))})
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialDrawsOnlyFromTheFirst30Names()
        UI.Reset()
        Names(40)
        ' One prize of 30 winners, all on one screen. With 40 names the trial must pick exactly
        ' N1..N30, which the sorted numbers check.
        Prizes("一等奖", 30, 30)
        UI.Run(Sub()
                   Round(Open())
                   Dim ids = Winners().Select(Function(s) CInt(Mid(s, 2))).ToList()
                   Assert.Equal(Enumerable.Range(1, 30), ids.OrderBy(Function(n) n))
               End Sub)
    End Sub

    <Fact>
    Public Sub PreAssignedNamesWinAndExcludedNamesDoNot()
        UI.Reset()
        Names(10)
        Prizes("一等奖", 1, 1, "二等奖", 3, 3)
        Dim first = PrizeId("一等奖"), second = PrizeId("二等奖")
        ' q3 on N7 holds 一等奖's id between tildes, and N8 holds ~0~.
        Db.Exec("update mingdan set q3=? where q1='N7'", "~" & first & "~")
        Db.Exec("update mingdan set q3='~0~' where q1='N8'")
        ' q4 marks N1..N3 with ~0~ and N4..N6 with 二等奖's id. Both keep those names out of 二等奖, as
        ' the next assertion shows.
        Db.Exec("update mingdan set q4='~0~' where q0<=3")
        Db.Exec("update mingdan set q4=? where q0 between 4 and 6", "~" & second & "~")
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   ' 二等奖 draws first and must give exactly N8..N10: N1..N6 are excluded by q4, and
                   ' N7 is held back by its q3.
                   Assert.Equal({"N10", "N8", "N9"}, Winners("二等奖").OrderBy(Function(s) s))
                   Round(f)
                   ' N7, held for 一等奖 by its q3, is that prize's only winner.
                   Assert.Equal({"N7"}, Winners("一等奖"))
               End Sub)
    End Sub

    <Fact>
    Public Sub F6VoidsTickedWinnersAndRedraws()
        UI.Reset()
        Names(6)
        Prizes("一等奖", 1, 1, "二等奖", 2, 2)
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   Dim drawn = Winners()
                   Key(Keys.F6)
                   Assert.True(f.Panel6.Visible)
                   ' The void panel lists one checkbox per saved winner, in the order the rows
                   ' were saved.
                   Assert.Equal(drawn, f.Panel15.Controls.Cast(Of CheckBox).Select(Function(c) c.Text.Trim()))
                   Dim status = f.LZhuangTai.Text
                   ' While Panel6 is open, Space leaves the status unchanged, so no new round
                   ' starts.
                   Key(Keys.Space)
                   Assert.Equal(status, f.LZhuangTai.Text)
                   Dim box = CType(f.Panel15.Controls(0), CheckBox)
                   box.Checked = True
                   f.T146.Checked = True
                   f.Button6.PerformClick()
                   Assert.False(f.Panel6.Visible)
                   ' Characters from the fifth onward of the checkbox name are the winner's shuju
                   ' q0, and voiding sets that row's q12 to "1".
                   Assert.Equal("1", CStr(Db.Scalar("select q12 from shuju where q0=?", CInt(Mid(box.Name, 5)))))
                   Assert.Equal({drawn(1)}, Winners())
                   ' Voiding adds the prize 补抽 二等奖 with q18, its winner count, set to 1, the
                   ' number voided.
                   Assert.Equal("1", CStr(Db.Scalar("select q18 from jiangxiang where q1='补抽 二等奖'")))
                   Round(f)
                   Dim redrawn = Winners("补抽 二等奖").Single()
                   ' The redraw must pick neither of the first two winners, including the one just
                   ' voided.
                   Assert.DoesNotContain(redrawn, drawn)
               End Sub)
    End Sub

    <Theory>
    <InlineData(0, 1, 0, "抽奖名单数据为空！")>
    <InlineData(5, -1, 0, "中奖奖项数据为0")>
    <InlineData(3, 5, 0, "抽奖名单数据，少于中奖数据！")>
    <InlineData(40, 31, 0, "试用版中奖总数不能超过30。")>
    <InlineData(3, 2, 2, "当前奖项抽奖名单数据，少于中奖数据！")>
    Public Sub DrawIsRefusedWithItsMessage(ByVal nNames As Integer, ByVal nWinners As Integer, ByVal nExcluded As Integer, ByVal message As String)
        UI.Reset()
        Names(nNames)
        ' nWinners = -1 removes every prize. In that case PrizeId returns an empty string and the
        ' q4 update binds ~~.
        If nWinners < 0 Then Db.Exec("delete from jiangxiang") Else Prizes("一等奖", nWinners, nWinners)
        ' The first nExcluded names get q4 for 一等奖. In the last case 3 names minus 2 excluded
        ' leave 1 for 2 winners, and the prize-level message is expected.
        Db.Exec("update mingdan set q4=? where q0<=?", "~" & PrizeId("一等奖") & "~", nExcluded)
        UI.Run(Sub()
                   Dim f = UI.Forms.Form3
                   Open()
                   ' Some refusals close the window as it opens; the others come at the first
                   ' Space. Every case must end with one message and a disposed window.
                   If f.Visible Then Key(Keys.Space)
                   Assert.Contains(message, UI.Messages.Single())
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeysDuringTheDraw()
        UI.Reset()
        Names(6)
        Prizes("一等奖", 1, 1, "二等奖", 2, 2)
        Dim errors As New List(Of Exception)
        UI.Run(Sub()
                   ' Exceptions raised on the UI thread are collected rather than ending the test;
                   ' the handler is removed in Finally, and the list is checked after Run returns.
                   Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
                   AddHandler Application.ThreadException, onError
                   Try
                       Dim f = Open()
                       ' Enter starts the roll. While it rolls, Escape and Close both leave the
                       ' window open, with a single message to stop first.
                       Key(Keys.Enter)
                       Key(Keys.Escape)
                       f.Close()
                       Assert.True(f.Visible)
                       Assert.Equal("抽奖活动正在进行，请停止后在关闭。", UI.Messages.Single())
                       Key(Keys.Enter)
                       Assert.True(UI.WaitFor(Function() Not f.Timer5.Enabled))

                       Key(Keys.F7)
                       Assert.True(IsOpen("Form8"))
                       ' F7 opens Form8 with Form1 showing 二等奖's id as the prize just finished; F8
                       ' opens it showing 0.
                       Assert.Equal({Q("q90"), "文字抽奖", PrizeId("二等奖")}, {UI.Forms.Form1.LChouJiangQiShu.Text, UI.Forms.Form1.LWenOrImgStr.Text, UI.Forms.Form1.LYiChouWanJiang.Text})
                       UI.Forms.Form8.Close()
                       Key(Keys.F8)
                       Assert.True(IsOpen("Form8"))
                       Assert.Equal("0", UI.Forms.Form1.LYiChouWanJiang.Text)
                       UI.Forms.Form8.Close()

                       ' F2 shows the next prize, 一等奖, and F5 empties both Panel1 and the prize
                       ' name.
                       Key(Keys.F2)
                       Assert.True(f.LJXName.Visible AndAlso f.LJXName.Text = "一等奖")
                       Key(Keys.F5)
                       Assert.Equal(0, f.Panel1.Controls.Count)
                       Assert.Equal("", f.LJXName.Text)

                       Key(Keys.F4)
                       Assert.True(f.Panel3.Visible)
                       ' F4 opens Panel3 on the current prize, with the added prize's name
                       ' prefilled. TJ18 sets its winner count to 2, and Button1 adds it.
                       Assert.Equal({"一等奖", "补抽 一等奖"}, {f.ComboBox1.Text, f.TextBox1.Text})
                       f.TJ18.Value = 2
                       f.Button1.PerformClick()
                       Assert.False(f.Panel3.Visible)
                       Round(f)
                       Round(f)
                       Assert.Equal(2, Winners("补抽 一等奖").Count)

                       Key(Keys.Escape)
                       Assert.False(IsOpen("Form3"))
                   Finally
                       RemoveHandler Application.ThreadException, onError
                   End Try
               End Sub)
        Assert.Empty(errors)
    End Sub

    <Fact>
    Public Sub AutoStartOpensTheDrawOrTheCoverFirst()
        ' The same check runs twice: with q105 = "0" the cover Form9 appears first, otherwise the
        ' draw opens directly.
        For Each cover In {False, True}
            UI.Reset()
            Names(3)
            ' Windowed (q13), with the shipped database's empty title.
            Db.Exec("update qnbase set q22='0', q13='1', q105=?", If(cover, "0", "1"))
            UI.Run(Sub()
                       UI.Forms.Form1.Show()
                       ' Neither window is open straight after Show; the wait shows the auto start
                       ' happens afterwards.
                       Assert.False(IsOpen("Form3") OrElse IsOpen("Form9"))
                       Assert.True(UI.WaitFor(Function() IsOpen(If(cover, "Form9", "Form3"))))
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub RepeatWinsOnlyWhenAllowed()
        UI.Reset()
        Names(2)
        ' Four winners from two names is only possible when q16 allows repeats, and then each name
        ' wins twice.
        Prizes("一等奖", 2, 2, "二等奖", 2, 2)
        Db.Exec("update qnbase set q16='允许重复中奖'")
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   Round(f)
                   Assert.Equal({"N1", "N1", "N2", "N2"}, Winners().OrderBy(Function(s) s))
               End Sub)
    End Sub

    <Fact>
    Public Sub StopIsIgnoredDuringTheProtectionTime()
        UI.Reset()
        Names(3)
        Prizes("一等奖", 1, 1)
        ' With q145 = "1", a stop pressed right after the start is ignored: Timer5 stays off and
        ' the status still reads 正在抽取.
        Db.Exec("update qnbase set q145='1'")
        UI.Run(Sub()
                   Dim f = Open()
                   Key(Keys.Space)
                   Key(Keys.Space)
                   Assert.False(f.Timer5.Enabled)
                   Assert.StartsWith("正在抽取", f.LZhuangTai.Text)
                   ' Space is pressed again on each poll, for up to 3000 ms, until the stop is
                   ' accepted and Timer5 runs.
                   Assert.True(UI.WaitFor(Function()
                                              Key(Keys.Space)
                                              Return f.Timer5.Enabled
                                          End Function, 3000))
               End Sub)
    End Sub

    <Fact>
    Public Sub LaterRoundsTakeTheRemainderAndResumeAfterClosing()
        UI.Reset()
        Names(8)
        ' 二等奖 has 5 winners at 2 per screen, so it takes three rounds of 2, 2 and 1 before 一等奖.
        Prizes("一等奖", 1, 1, "二等奖", 5, 2)
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   Round(f)
                   Key(Keys.Escape)
                   ' Closing after two rounds keeps q92 at 4, the 二等奖 winners drawn so far, so the
                   ' reopened draw resumes with round 3 of 3 and one name.
                   Assert.Equal({"1", "4"}, {Q("q91"), Q("q92")})
                   f = Open()
                   Key(Keys.Space)
                   Assert.StartsWith("正在抽取【二等奖】，本轮抽1名（第3轮/共3轮", f.LZhuangTai.Text)
                   Key(Keys.Space)
                   Assert.True(UI.WaitFor(Function() Not f.Timer5.Enabled))
                   ' q7 holds each winner's round within the prize, so rounds of 2, 2 and 1 give
                   ' 1,1,2,2,3.
                   Assert.Equal({"1", "1", "2", "2", "3"}, Db.Rows("select q7 from shuju order by q0").Select(Function(r) CStr(r(0))))
                   Assert.Equal(5, Winners().Distinct().Count())
                   Round(f)
                   Assert.Single(Winners("一等奖"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPageDrawsTheRoundsWinners()
        UI.Reset()
        Names(3)
        Prizes("一等奖", 2, 2)
        ' q182 = "1" makes each saved round print; BeginPrint counts the jobs, and exactly one
        ' must come.
        Db.Exec("update qnbase set q182='1'")
        UI.Run(Sub()
                   Dim f = Open()
                   Dim copies = 0
                   AddHandler f.PrintDocument1.BeginPrint, Sub() copies += 1
                   ' The round prints on the default (CUPS) printer, here into a PostScript file.
                   Dim ps = TempFile("round.ps", {})
                   f.PrintDocument1.PrinterSettings.PrintToFile = True
                   f.PrintDocument1.PrinterSettings.PrintFileName = ps
                   Round(f)
                   Assert.Equal(1, copies)
                   Assert.Equal(2, Winners().Count)
                   ' cairo writes kerned text as runs, (N)-12(1): joined, each winner's name stands whole.
                   Dim page = Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(ps), "\)\s*-?[\d.]+\s*\(", "")
                   Assert.All(Winners(), Sub(w) Assert.Contains("(" & w & ")", page))
               End Sub)
    End Sub

    ''' <summary>
    ''' Right-clicks the text, clicks 字体颜色
    ''' and answers the colour dialog with its first base colour: the text keeps its font and size,
    ''' and the saved style string holds the new colour with that font.
    ''' </summary>
    Private Shared Sub PickColour(ByVal text As Control, ByVal item As ToolStripMenuItem, ByVal saved As Func(Of String))
        Dim font = text.Font
        RightClick(text)
        ' The colour dialog's answer is set up before the menu item opens it, and the context menu
        ' is hidden afterwards.
        PickFirstColour()
        item.PerformClick()
        item.Owner.Hide()
        ' The first base colour is 255,128,128. Only the colour may change; the font size must
        ' stay.
        Assert.Equal(Color.FromArgb(255, 128, 128).ToArgb(), text.ForeColor.ToArgb())
        Assert.Equal(font.Size, text.Font.Size)
        ' The saved style is the colour's ARGB, then the old font's name and size, separated by
        ' commas.
        Assert.StartsWith(String.Join(",", text.ForeColor.ToArgb(), font.Name, font.Size, ""), saved())
    End Sub

    <Fact>
    Public Sub ColourMenuKeepsTheFontInTheDrawResultsAndCoverWindows()
        UI.Reset()
        Names(2)
        Prizes("一等奖", 1, 1)
        UI.Run(Sub()
                   Dim f = Open()
                   Round(f)
                   Assert.Equal(42.0F, f.LJXName.Font.Size)
                   ' The style is saved in jiangxiang.q13 for the prize name, in qnbase.q32 for
                   ' Form8 and in qnbase.q110 for Form9.
                   PickColour(f.LJXName, f.ToolStripMenuItem, Function() CStr(Db.Scalar("select q13 from jiangxiang")))
                   Key(Keys.F7)
                   PickColour(UI.Forms.Form8.L45, UI.Forms.Form8.ToolStripMenuItem, Function() Q("q32"))
                   Key(Keys.F1)
                   PickColour(UI.Forms.Form9.L109, UI.Forms.Form9.ToolStripMenuItem, Function() Q("q110"))
               End Sub)
    End Sub
End Class
