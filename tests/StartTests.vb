''' <summary>The main window's start, its registration panel, the logins and the draw-state resets.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTrialWithNoDialogOffersToContinueADrawInProgressAndDrags()
        ' Each test starts from UI.Reset, so the shipped database is in place and no program form
        ' from an earlier test is still open; with that database the first show raises no message
        ' box at all.
        UI.Reset()
        UI.Run(Sub()
                   Dim f = UI.Forms.Form1
                   f.Show()
                   ' No key: the licence check keeps the trial.
                   Assert.EndsWith("-试用版", f.Label8.Text)
                   Assert.Contains("试用版", f.Label10.Text)
                   Assert.Equal("启动抽奖", f.Lb.Text)
                   Assert.Empty(UI.Messages)
                   f.Dispose()
                   ' The form is disposed first so that the next UI.Forms.Form1 access yields a
                   ' new default instance, which reads the changed q91 when it is shown.
                   Db.Exec("update qnbase set q91='2' where q0=1")
                   f = UI.Forms.Form1
                   f.Show()
                   Assert.Equal("继续当前抽奖", f.Lb.Text)
                   ' The borderless window is dragged by its bare surface.
                   Dim start = f.Location
                   ' Pressing at (10,10) and moving to (40,30) shifts the pointer by (30,20), so
                   ' the window must move by exactly that offset from where it started.
                   Raise(f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                   Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
                   Raise(f, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 40, 30, 0))
                   Assert.Equal(New Point(start.X + 30, start.Y + 20), f.Location)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesEverySerialAndCopiesTheMachineCode()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = UI.Forms.Form1
                   f.Show()
                   f.Button3.PerformClick()
                   Assert.True(f.Panel2.Visible)
                   ' The empty, short and full-length serials are each refused with their own
                   ' message. Messages only grows, so the wait holds only until the first message;
                   ' later boxes are modal and already recorded when their click returns.
                   For Each serial In {"", "ABC", "AAAAA-BBBBB-CCCCC-DDDDD-1234"}
                       f.TCDKey.Text = serial
                       f.BKey.PerformClick()
                       UI.WaitFor(Function() UI.Messages.Count > 0)
                   Next
                   Assert.Equal("序列号不能为空", UI.Messages(0))
                   Assert.Equal("序列号位数非法", UI.Messages(1))
                   Assert.StartsWith("您输入的序列号有误，请联系我们解决。", UI.Messages(2))
                   Assert.Contains("技术支持QQ", UI.Messages(2))
                   ' After the refusals the trial label stays, q19 stays null and hao stays empty,
                   ' so no refused serial is stored.
                   Assert.EndsWith("-试用版", f.Label8.Text)
                   Assert.Equal(DBNull.Value, Db.Scalar("select q19 from qnbase"))
                   Assert.Equal(0L, Db.Scalar("select count(*) from hao"))
                   f.Button9.PerformClick()
                   ' The copied text must end with the machine code shown in TKey.
                   Assert.EndsWith(f.TKey.Text, f.TCopy.Text)
                   Assert.StartsWith("机器码复制成功", UI.Messages(3))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoginPassesWithNoPasswordAndElseAsksForIt()
        UI.Reset()
        UI.Run(Sub()
                   Dim f = UI.Forms.Form1
                   f.Show()
                   Click(f.Pa)
                   Assert.True(UI.Forms.Form2.Visible)
                   Assert.False(UI.Forms.Form4.Visible)
                   UI.Forms.Form2.Dispose()
                   ' A non-empty q18 makes the login open the Form4 prompt; "ABC" is then accepted
                   ' although the stored value is lower case.
                   Db.Exec("update qnbase set q18='abc' where q0=1")
                   Click(f.Pd)
                   Dim login = UI.Forms.Form4
                   Assert.True(login.Visible)
                   login.T18.Text = "x"
                   login.Button1.PerformClick()
                   ' Single also proves that the wrong password showed exactly one message box.
                   Assert.Equal("您输入的密码错误，请重新输入。", UI.Messages.Single())
                   login.T18.Text = "ABC"
                   login.Button1.PerformClick()
                   Assert.True(UI.Forms.Form5.Visible)
                   Assert.True(login.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub NewDrawAndResetClearTheDrawState()
        UI.Reset()
        ' The draw state and one name row with q5 = 1 are set before the form is shown, so both
        ' resets start from values they must change.
        Db.Exec("update qnbase set q91='1', q92='3', q181='2' where q0=1")
        Db.Exec("insert into mingdan(q1,q3,q4,q5) values('张三','','',1)")
        UI.Run(Sub()
                   Dim f = UI.Forms.Form1
                   f.Show()
                   ' The two queued answers are used in the order the message boxes appear.
                   UI.Answers.Enqueue(DialogResult.OK)
                   UI.Answers.Enqueue(DialogResult.Yes)
                   Click(f.Pc)
                   Assert.True(UI.WaitFor(Function() UI.Forms.Form3.Visible))
                   Assert.Equal({"-1", "0", "0"}, Db.Rows("select q91, q92, q181 from qnbase").Single())
                   Assert.Equal(0L, Db.Scalar("select q5 from mingdan"))
                   Db.Exec("update qnbase set q91='1', q92='3', q181='2' where q0=1")
                   Db.Exec("update mingdan set q5=1")
                   UI.Answers.Enqueue(DialogResult.Yes)
                   ' Panel12 with one Yes clears q91, q92 and q5 like Pc does, but leaves q181 at
                   ' 2.
                   Click(f.Panel12)
                   Assert.Equal({"-1", "0", "2"}, Db.Rows("select q91, q92, q181 from qnbase").Single())
                   Assert.Equal(0L, Db.Scalar("select q5 from mingdan"))
               End Sub)
    End Sub
End Class
