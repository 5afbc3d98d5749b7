' Part of Form3 that scrolls a chain of controls named PMD_0, PMD_1 and so on across Panel2, plays
' WAV sounds through SoundPlayer and MP3 files through MCI command strings, and lets the user drag
' several controls and store their new Top and Left in row 1 of qnbase. Timer2 drives the
' scrolling one step per tick, and hovering over Panel2 pauses it. Timer4 shows a delayed overlay
' panel, Timer5 ends a round with music and printing, and Timer6 counts down to set a flag.
' Button1 copies one jiangxiang record through FuZhiShuJi, which must finish its insert before
' FuZhiNeiDing reads the highest Q0 and appends that id to matching mingdan rows. All drag
' handlers share MousX, MousY, CurrX and CurrY, and each control keeps only its own moving flag.
Imports System.Data.OleDb

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the controls PMD_0 to PMD_n one step per call, where n is the upper bound of
    ''' LinShiYiZhongJiangMingDanArr. They move left when PaoMaDengFangXiang is True and up
    ''' otherwise, and PMDWEInt marks the first control still visited. Each control trails the one
    ''' before it, so the chain moves as one strip. When the last control has fully left the panel,
    ''' the visited controls are reset to the far edge and the cycle restarts. Exceptions, such as a
    ''' missing PMD_ control, end the step silently.
    ''' </summary>
    Public Sub PaoMaDengLocation(ByVal objs As Control.ControlCollection)


        Try
            If PaoMaDengFangXiang = True Then
                Try
                    If LinShiYiZhongJiangMingDanArr Is Nothing Then Exit Sub
                    For i As Integer = PMDWEInt To UBound(LinShiYiZhongJiangMingDanArr)
                        ' The last control is fully past the left edge when its Left is at or
                        ' below minus its Width. That means the whole chain has scrolled out, so
                        ' each control from PMDWEInt on is parked at Panel2.Width, just outside
                        ' the right edge.
                        If Panel2.Controls("PMD_" & UBound(LinShiYiZhongJiangMingDanArr)).Left <= 0 - Panel2.Controls("PMD_" & UBound(LinShiYiZhongJiangMingDanArr)).Width Then
                            Panel2.Controls("PMD_" & i).Left = Panel2.Width
                        Else
                            If i > 0 Then
                                ' The predecessor has left the screen, so this control now leads
                                ' and moves on its own. Once it is also off screen, PMDWEInt jumps
                                ' to it, or wraps to 0 when it is the second-to-last control.
                                If Panel2.Controls("PMD_" & i - 1).Left <= 0 - Panel2.Controls("PMD_" & i - 1).Width Then
                                    If Panel2.Controls("PMD_" & i).Left <= 0 - Panel2.Controls("PMD_" & i).Width Then
                                        If i = UBound(LinShiYiZhongJiangMingDanArr) - 1 Then
                                            PMDWEInt = 0
                                        Else
                                            PMDWEInt = i
                                        End If
                                    Else
                                        ' A leading control moves 29 pixels per tick. For example,
                                        ' a control at Left 10 with Width 100 goes to -19, then
                                        ' -48, and counts as gone once Left reaches -100 or less.
                                        Panel2.Controls("PMD_" & i).Left = Panel2.Controls("PMD_" & i).Left - 29
                                    End If
                                Else
                                    ' While the predecessor starts inside the panel, this control
                                    ' is placed against its right edge. For example, a predecessor
                                    ' at Left -19 with Width 100 puts this one at 81. The loop
                                    ' runs in index order, so it uses the predecessor's already
                                    ' moved position. Followers whose predecessor is still beyond
                                    ' the right edge stay where they are.
                                    If Panel2.Controls("PMD_" & i - 1).Left < Panel2.Width Then
                                        Panel2.Controls("PMD_" & i).Left = Panel2.Controls("PMD_" & i - 1).Left + Panel2.Controls("PMD_" & i - 1).Width
                                    End If
                                End If
                            Else
                                ' PMD_0 has no predecessor, so it always leads and moves 29 pixels
                                ' per tick until it is fully off screen.
                                If Panel2.Controls("PMD_0").Left > 0 - Panel2.Controls("PMD_0").Width Then
                                    Panel2.Controls("PMD_0").Left = Panel2.Controls("PMD_0").Left - 29
                                End If
                            End If
                        End If
                        ' Limits one pass to the controls from PMDWEInt to PMDWEInt + 30. The
                        ' bound is re-read on each iteration, so a PMDWEInt raised during this
                        ' pass moves the limit forward.
                        If i >= PMDWEInt + 30 Then
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            Else
                ' Vertical branch that applies the same chain logic to Top and Height. Its reset
                ' places controls at Panel2.Height, just below the bottom edge.
                Try

                    If LinShiYiZhongJiangMingDanArr Is Nothing Then Exit Sub

                    For i As Integer = PMDWEInt To UBound(LinShiYiZhongJiangMingDanArr)
                        If Panel2.Controls("PMD_" & UBound(LinShiYiZhongJiangMingDanArr)).Top <= 0 - Panel2.Controls("PMD_" & UBound(LinShiYiZhongJiangMingDanArr)).Height Then
                            Panel2.Controls("PMD_" & i).Top = Panel2.Height
                        Else
                            If i > 0 Then
                                If Panel2.Controls("PMD_" & i - 1).Top <= 0 - Panel2.Controls("PMD_" & i - 1).Height Then
                                    If Panel2.Controls("PMD_" & i).Top <= 0 - Panel2.Controls("PMD_" & i).Height Then
                                        If i = UBound(LinShiYiZhongJiangMingDanArr) - 1 Then
                                            PMDWEInt = 0
                                        Else
                                            PMDWEInt = i
                                        End If
                                    Else
                                        Panel2.Controls("PMD_" & i).Top = Panel2.Controls("PMD_" & i).Top - 29
                                    End If
                                Else
                                    If Panel2.Controls("PMD_" & i - 1).Top < Panel2.Height Then
                                        Panel2.Controls("PMD_" & i).Top = Panel2.Controls("PMD_" & i - 1).Top + Panel2.Controls("PMD_" & i - 1).Height
                                    End If
                                End If
                            Else
                                If Panel2.Controls("PMD_0").Top > 0 - Panel2.Controls("PMD_0").Height Then
                                    Panel2.Controls("PMD_0").Top = Panel2.Controls("PMD_0").Top - 29
                                End If
                            End If
                        End If
                        ' The vertical pass visits up to 61 controls from PMDWEInt instead of 31.
                        If i >= PMDWEInt + 60 Then
                            Exit For
                        End If

                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Each Timer2 tick advances the strip one step. Panel2's hover and leave handlers turn this
    ''' timer off and on.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            PaoMaDengLocation(Panel2.Controls)
        Catch ex As Exception

        End Try
    End Sub

    '播放WAV音乐
    Sub PlayFile(ByVal WavPath As String)
        ' An empty path, or any extension other than .wav, stops whatever SoundPlayer is playing
        ' instead of raising an error. Calling with "" therefore silences it.
        If WavPath = "" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        If Strings.Right(WavPath, 4).ToLower <> ".wav" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        SoundPlayer.SoundLocation = WavPath
        ' Load reads the file synchronously, so a missing or malformed file throws here and
        ' becomes a Stop instead of reaching the caller. Play then returns at once and plays the
        ' sound once in the background.
        Try
            SoundPlayer.Load()
            SoundPlayer.Play()
        Catch ex As Exception
            SoundPlayer.Stop()
        End Try
    End Sub
    '播放WAV音乐
    Sub PlayFileLoop(ByVal WavPath As String)
        ' Runs the same checks as PlayFile, but PlayLooping repeats the sound until Stop is called
        ' or another sound is loaded.
        If WavPath = "" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        If Strings.Right(WavPath, 4).ToLower <> ".wav" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        SoundPlayer.SoundLocation = WavPath
        Try
            SoundPlayer.Load()
            SoundPlayer.PlayLooping()
        Catch ex As Exception
            SoundPlayer.Stop()
        End Try
    End Sub

    '播放 .MP3 文件
    Private Function PlayMidiFile(ByVal MusicFile As String) As Boolean
        ' Returns True only for an .mp3 whose MCI play command returns 0. A .wav is handed to
        ' PlayFile and still yields False, as do missing files, other extensions and any
        ' exception.
        Try
            If System.IO.File.Exists(MusicFile) Then
                If Strings.Right(MusicFile, 4).ToLower = ".wav" Then
                    PlayFile(MusicFile)
                ElseIf Strings.Right(MusicFile, 4).ToLower = ".mp3" Then
                    Dim ReturnBool As Boolean, RStr1 As String, RStr As String
                    ' Stopping and closing the alias "music" first releases any file an earlier
                    ' call opened, so the open below can reuse the same alias. Results of these
                    ' two calls, such as nothing being open, are ignored.
                    RStr = "stop music"
                    RStr1 = ""
                    mciSendStringA(RStr, RStr1, 0, 0)
                    RStr1 = "close music"
                    RStr = ""
                    mciSendStringA(RStr1, RStr, 0, 0)
                    ' The path is wrapped in double quotes so that MCI accepts paths containing
                    ' spaces.
                    RStr1 = "open """ & MusicFile & """ alias music"
                    RStr = ""
                    mciSendStringA(RStr1, RStr, 0, 0)
                    RStr1 = "play music"
                    RStr = ""
                    ReturnBool = mciSendStringA(RStr1, RStr, 0, 0) = 0
                    Return ReturnBool
                End If
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function
    '播放 .MP3 文件
    Private Function PlayMidiFileLoop(ByVal MusicFile As String)
        ' Follows the same sequence as PlayMidiFile, but adds repeat to the play command so MCI
        ' restarts the MP3 when it ends. A .wav goes to PlayFileLoop instead.
        Try
            If System.IO.File.Exists(MusicFile) Then
                If Strings.Right(MusicFile, 4).ToLower = ".wav" Then
                    PlayFileLoop(MusicFile)
                ElseIf Strings.Right(MusicFile, 4).ToLower = ".mp3" Then
                    Dim ReturnObj As Object, RStr1 As String, RStr As String
                    RStr = "stop music"
                    RStr1 = ""
                    mciSendStringA(RStr, RStr1, 0, 0)
                    RStr1 = "close music"
                    RStr = ""
                    mciSendStringA(RStr1, RStr, 0, 0)
                    RStr1 = "open """ & MusicFile & """ alias music"
                    RStr = ""
                    mciSendStringA(RStr1, RStr, 0, 0)
                    RStr1 = "play music repeat"
                    RStr = ""
                    ReturnObj = mciSendStringA(RStr1, RStr, 0, 0) = 0
                End If
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    '停止播放 .MP3 文件
    Private Function StopMidi() As Boolean
        ' Returns True when the stop command returns 0. The close command is sent whether or not
        ' stop succeeded, and its result is not checked.
        Dim ReturnInt As Integer, RStr1 As String, RStr As String
        RStr = "stop music"
        RStr1 = ""
        ReturnInt = mciSendStringA(RStr, RStr1, 0, 0)
        RStr1 = "close music"
        RStr = ""
        mciSendStringA(RStr1, RStr, 0, 0)
        Return ReturnInt = 0
    End Function

    '启动程序
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        ' When ManagerBool is True, the overlay is hidden and this timer turns itself off at once,
        ' so the panel never appears.
        If ManagerBool = True Then Panel10.Visible = False : Timer4.Enabled = False : Exit Sub
        ' T4i counts ticks, and once it reaches T4is the overlay is laid out. The timer is not
        ' disabled at that point, so the layout is reapplied on every later tick.
        T4i = T4i + 1
        If T4i >= T4is Then
            Panel10.Visible = True
            ' Panel10 fills the form but leaves 100 pixels on each side. A 1024 by 768 form gives
            ' an 824 by 568 panel at (100, 100). The string values are converted to integers on
            ' assignment.
            Panel10.Width = Me.Width - 200
            Panel10.Height = Me.Height - 200
            Panel10.Top = "100"
            Panel10.Left = "100"
            Panel11.Width = Panel10.Width
            Panel11.Height = "40"
            Panel12.Top = "5"
            ' Panel12 sits 5 pixels in from Panel10's top right, and Button4 is centred 20 pixels
            ' above its bottom. With Panel10 824 wide and Button4 80 wide, Button4.Left is (824 -
            ' 80) / 2 = 372.
            Panel12.Left = Panel10.Width - Panel12.Width - 5
            Button4.Top = Panel10.Height - Button4.Height - 20
            Button4.Left = CInt((Panel10.Width - Button4.Width) / 2)
            Me.TopMost = True
        End If
    End Sub



    ''' <summary>
    ''' Panel12, Button4, Panel9 and Button3 all close this form and the default instance of Form8.
    ''' </summary>
    Private Sub Panel12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel12.Click
        Me.Close()
        Form8.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
        Form8.Close()
    End Sub

    Private Sub Panel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.Click
        Me.Close()
        Form8.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
        Form8.Close()
    End Sub

    ''' <summary>
    ''' Panel5 and Button2 hide Panel3 without copying anything and return focus to the form.
    ''' </summary>
    Private Sub Panel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.Click
        Panel3.Visible = False
        Me.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Panel3.Visible = False
        Me.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A selected value of 0 copies nothing; otherwise a copy is made only when TJ18 is above
        ' 0. Panel3 is hidden in every case.
        If ComboBox1.SelectedValue = 0 Then

        ElseIf Convert.ToInt32(TJ18.Value) > 0 Then
            FuZhiShuJi(TextBox1.Text, Convert.ToInt32(TJ18.Value), ComboBox1.SelectedValue)
        End If
        Panel3.Visible = False
        Me.Focus()
    End Sub

    '复制出一行数据，复制数据到详细记录里面
    Sub FuZhiShuJi(ByVal SStr As String, ByVal SInt As Integer, ByVal SId As Integer)


        ' Inserts a copy of the jiangxiang row whose Q0 is SId, setting Q1 to SStr, Q8 to Q8IntLX,
        ' Q9 to the current time and Q18 to SInt. It then redraws with ShowJX, advances
        ' DangQianJiangXiang, saves the next value as Q91 and links the copy in mingdan. jc is one
        ' past DangQianJiangXiang when DangQianJiangXiangLunShu is 0, and equal to it otherwise.
        Dim jc As Integer, JMYZ As Boolean
        If DangQianJiangXiangLunShu = 0 Then
            jc = DangQianJiangXiang + 1
            JMYZ = True
        Else
            jc = DangQianJiangXiang
            JMYZ = False
        End If
        ' Q8IntLX is taken from jc only while Q8BooleanLX is True, and the flag is then cleared.
        ' Later copies reuse the same Q8 value until that flag is set True again.
        If Q8BooleanLX Then
            Q8IntLX = jc
            Q8BooleanLX = False
        End If

        Dim DPHD_CNT As New OleDbConnection
        Dim DPHD_CMD As OleDbCommand
        DPHD_CNT.ConnectionString = DB_CnStr()
        DPHD_CNT.Open()
        DPHD_CMD = New OleDbCommand

        ' SStr passes through ApplicationEvent.ZiFu before it is placed inside the quoted Q1
        ' literal.
        SStr = ApplicationEvent.ZiFu(SStr)
        Dim StrSql As String


        ' INSERT ... SELECT copies every other column from the source row unchanged, and Q18 is
        ' written as a quoted text literal. If no row has Q0 = SId, nothing is inserted, but the
        ' steps below still run.
        StrSql = "INSERT INTO jiangxiang(Q1,Q2,Q3,Q4,Q5,Q6,Q7,Q8,Q9,Q10,Q11,Q12,Q13,Q14,Q15,Q16,Q17,Q18,Q19,Q20,Q21,Q22,Q23,Q24,Q25,Q26,Q27,Q28,Q29,Q30,Q31,Q32,Q33,Q34,Q35,Q36,Q37,Q38,Q39,Q40,Q41,Q42,Q43,Q44,Q45)" & _
         " SELECT '" & SStr & "',Q2,Q3,Q4,Q5,Q6,Q7," & Q8IntLX & ",'" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "',Q10,Q11,Q12,Q13,Q14,Q15,Q16,Q17,'" & SInt & "',Q19,Q20,Q21,Q22,Q23,Q24,Q25,Q26,Q27,Q28,Q29,Q30,Q31,Q32,Q33,Q34,Q35,Q36,Q37,Q38,Q39,Q40,Q41,Q42,Q43,Q44,Q45 FROM jiangxiang WHERE Q0=" & SId & ""


        DPHD_CMD = New OleDbCommand(StrSql, DPHD_CNT)
        ' Finally closes the connection even when the insert throws. The exception still
        ' propagates, so ShowJX, the counter update and FuZhiNeiDing are skipped.
        Try
            DPHD_CMD.ExecuteNonQuery()
        Finally
            DPHD_CNT.Close()
        End Try
        DPHD_CNT = Nothing
        ShowJX()
        ' Suppose DangQianJiangXiang is 3. With DangQianJiangXiangLunShu 0, jc is 4, then
        ' DangQianJiangXiang becomes 4 and Q91 is saved as 5. With a nonzero
        ' DangQianJiangXiangLunShu, jc is 3, then DangQianJiangXiang becomes 4 and Q91 is saved as
        ' 4.
        If JMYZ Then
            DangQianJiangXiang = jc : jc = DangQianJiangXiang + 1
        Else
            DangQianJiangXiang = jc + 1 : jc = DangQianJiangXiang
        End If
        EditQNBase("Q91", jc)
        FuZhiNeiDing(SId)

    End Sub
    ''' <summary>
    ''' Adds BDId to every mingdan row that lists SId in q3 or q4. It runs after the insert, so
    ''' MaxID returns the highest Q0 that now exists in jiangxiang. An error in either update ends
    ''' the method without reporting it.
    ''' </summary>
    Sub FuZhiNeiDing(ByVal SId As Integer)

        Dim BDId As Integer = MaxID()
        Dim DPHD_CMD As OleDbCommand
        Try
            Dim DPHD_CNT As New OleDbConnection

            DPHD_CNT.ConnectionString = DB_CnStr()
            DPHD_CNT.Open()
            DPHD_CMD = New OleDbCommand
            Dim StrSql As String

            ' Ids in q3 and q4 are wrapped in tildes, so the pattern %~5~% matches id 5 but not 15
            ' or 52. Here & concatenates text, so "~5~" becomes "~5~~9~" when BDId is 9.
            StrSql = "update mingdan set [q3]=q3 & '~" & BDId & "~' where  q3 like '%~" & SId & "~%'"

            DPHD_CMD = New OleDbCommand(StrSql, DPHD_CNT)
            DPHD_CMD.ExecuteNonQuery()

            StrSql = "update mingdan set [q4]=q4 & '~" & BDId & "~' where  q4 like '%~" & SId & "~%'"

            DPHD_CMD = New OleDbCommand(StrSql, DPHD_CNT)
            DPHD_CMD.ExecuteNonQuery()
            DPHD_CNT.Close()
            DPHD_CNT = Nothing

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns the largest Q0 in jiangxiang. It returns 0 when the table is empty or any error
    ''' occurs, because MaxInt keeps its default. The value is read as text and converted back to
    ''' Integer on assignment.
    ''' </summary>
    Function MaxID()
        Dim MaxInt As Integer
        Try
            Dim DPHD_CMD As OleDbCommand
            Dim DPHD_CNT As New OleDbConnection
            DPHD_CNT.ConnectionString = DB_CnStr()
            DPHD_CNT.Open()
            DPHD_CMD = New OleDbCommand
            DPHD_CMD = New OleDbCommand("select top 1 * from jiangxiang order by q0 desc", DPHD_CNT)
            Dim DPHD_DR As OleDbDataReader = DPHD_CMD.ExecuteReader()
            If DPHD_DR.Read() Then
                MaxInt = DPHD_DR.Item("Q0").ToString
            End If
            DPHD_DR.Close()
            DPHD_CNT.Close()
            DPHD_CNT = Nothing
        Catch ex As Exception

        End Try
        Return MaxInt
    End Function

    ''' <summary>
    ''' One-shot end-of-round handler: it clears ChouJiangBaoHuBool, plays MusicZhong, calls
    ''' EndRound and disables itself before printing.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        ChouJiangBaoHuBool = False
        PlayMidiFile(MusicZhong)
        EndRound()
        Timer5.Enabled = False
        Try
            ' PrintDocument1 is printed PrintInt times, with focus returned to the form after each
            ' copy. An error stops the remaining copies and only refocuses the form.
            If PrintInt > 0 Then
                For i As Integer = 0 To PrintInt - 1
                    PrintDocument1.Print()
                    Me.Focus()
                Next
            End If
        Catch ex As Exception
            Me.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' A right click shows MRight at the click point, labelled with its top and left distance (上距,
    ''' 左距). The text is set before clamping, so it shows the raw click position. Any other button
    ''' hides MRight.
    ''' </summary>
    Private Sub Form3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            MRight.Text = "上距：" & e.Y & "左距：" & e.X
            MRight.Top = e.Y
            MRight.Left = e.X


            ' Keeps MRight inside the form. With form Height 768 and MRight Height 20, a click at
            ' Y 760 puts the label at Top 748.
            If MRight.Top >= Me.Height - MRight.Height Then
                MRight.Top = Me.Height - MRight.Height
            End If
            If MRight.Left >= Me.Width - MRight.Width Then
                MRight.Left = Me.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the form handler, but e.X and e.Y are relative to Panel1 and are used directly as
    ''' MRight's position.
    ''' </summary>
    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            MRight.Text = "上距：" & e.Y & "左距：" & e.X
            MRight.Top = e.Y
            MRight.Left = e.X


            If MRight.Top >= Me.Height - MRight.Height Then
                MRight.Top = Me.Height - MRight.Height
            End If
            If MRight.Left >= Me.Width - MRight.Width Then
                MRight.Left = Me.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Counts a string's width in half-width units: characters above code 256 count 2 and the rest
    ''' count 1. For example, "ab中" gives 4, and an empty string gives 0.
    ''' </summary>
    Private Function LenCLong(ByVal ps As String)
        Dim i As Integer, LenInt As Integer
        For i = 1 To Len(ps)
            If AscW(Mid(ps, i, 1)) > 256 Then
                LenInt = LenInt + 2
            Else
                LenInt = LenInt + 1
            End If
        Next i
        Return LenInt
    End Function

    ''' <summary>
    ''' Adds PLogo's offset so the click point becomes a position in PLogo's parent. Unlike the
    ''' other handlers, it sets the text from that converted position.
    ''' </summary>
    Private Sub PLogo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            MRight.Top = e.Y + PLogo.Top
            MRight.Left = e.X + PLogo.Left
            MRight.Text = "上距：" & MRight.Top & "左距：" & MRight.Left


            If MRight.Top >= Me.Height - MRight.Height Then
                MRight.Top = Me.Height - MRight.Height
            End If
            If MRight.Left >= Me.Width - MRight.Width Then
                MRight.Left = Me.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Counts ticks in sTime. On the BaoHuShiJianInt-th tick it sets BaoHuShiJianBool, resets sTime
    ''' and stops. With BaoHuShiJianInt 3, ticks move sTime from 0 to 1 and 1 to 2, and the third
    ''' tick sets the flag.
    ''' </summary>
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        If sTime >= BaoHuShiJianInt - 1 Then
            BaoHuShiJianBool = True
            sTime = 0
            Timer6.Enabled = False
        Else
            sTime = sTime + 1
        End If
    End Sub

    ''' <summary>
    ''' Records where inside L20 the press happened and L20's current location. MousX, MousY, CurrX
    ''' and CurrY are shared by all the draggable controls.
    ''' </summary>
    Private Sub L20_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L20.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L20.Left
        CurrY = L20.Top
        MovBoll_L20 = True
    End Sub

    ''' <summary>
    ''' e is relative to L20, so adding e.X minus the grab offset keeps the grabbed point under the
    ''' pointer. If L20 is at (100, 50) and was grabbed at (10, 5), a move to e.X 14 sets Left to
    ''' 104.
    ''' </summary>
    Private Sub L20_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L20.MouseMove
        If MovBoll_L20 Then
            CurrX = L20.Left - MousX + e.X
            CurrY = L20.Top - MousY + e.Y
            L20.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    ''' <summary>
    ''' Saves the final position as q23 for Top and q24 for Left. A click without movement saves the
    ''' location recorded on MouseDown.
    ''' </summary>
    Private Sub L20_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L20.MouseUp
        MovBoll_L20 = False
        WeiZhiTopLeft("q23", "q24", CurrY, CurrX)
    End Sub

    ''' <summary>
    ''' Writes the two values as quoted text into the named columns of the qnbase row where q0 = 1.
    ''' The column names are spliced into the SQL inside brackets. Errors are shown in a message
    ''' box, and the connection is closed in every case.
    ''' </summary>
    Sub WeiZhiTopLeft(ByVal TopIntId As String, ByVal LeftIntId As String, ByVal TopIntVal As String, ByVal LeftIntVal As String)
        Dim DPHD_CMD As OleDbCommand
        Dim DPHD_CNT As New OleDbConnection
        DPHD_CNT.ConnectionString = DB_CnStr()
        DPHD_CNT.Open()
        DPHD_CMD = New OleDbCommand
        Dim StrSql As String

        StrSql = "update qnbase set [" & TopIntId & "]='" & TopIntVal & "',[" & LeftIntId & "]='" & LeftIntVal & "' where [q0]=1"

        DPHD_CMD = New OleDbCommand(StrSql, DPHD_CNT)
        Try
            DPHD_CMD.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            DPHD_CNT.Close()
        End Try
        DPHD_CNT = Nothing
    End Sub
    ''' <summary>
    ''' L25, PanelButton, LZhuangTai, Panel2 and LJXName use the same drag scheme as L20, each with
    ''' its own moving flag.
    ''' </summary>
    Private Sub L25_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L25.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L25.Left
        CurrY = L25.Top
        MovBoll_L25 = True
    End Sub

    Private Sub L25_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L25.MouseMove
        If MovBoll_L25 Then
            CurrX = L25.Left - MousX + e.X
            CurrY = L25.Top - MousY + e.Y
            L25.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L25_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L25.MouseUp
        MovBoll_L25 = False
        WeiZhiTopLeft("q28", "q29", CurrY, CurrX)
    End Sub
    Private Sub PanelButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelButton.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = PanelButton.Left
        CurrY = PanelButton.Top
        MovBoll_PanelButton = True
    End Sub

    Private Sub PanelButton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelButton.MouseMove
        If MovBoll_PanelButton Then
            CurrX = PanelButton.Left - MousX + e.X
            CurrY = PanelButton.Top - MousY + e.Y
            PanelButton.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub PanelButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelButton.MouseUp
        MovBoll_PanelButton = False
        WeiZhiTopLeft("q61", "q62", CurrY, CurrX)
    End Sub
    Private Sub LZhuangTai_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LZhuangTai.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = LZhuangTai.Left
        CurrY = LZhuangTai.Top
        MovBoll_LZhuangTai = True
    End Sub

    Private Sub LZhuangTai_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LZhuangTai.MouseMove
        If MovBoll_LZhuangTai Then
            CurrX = LZhuangTai.Left - MousX + e.X
            CurrY = LZhuangTai.Top - MousY + e.Y
            LZhuangTai.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub LZhuangTai_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LZhuangTai.MouseUp
        MovBoll_LZhuangTai = False
        WeiZhiTopLeft("q86", "q87", CurrY, CurrX)
    End Sub

    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = Panel2.Left
        CurrY = Panel2.Top
        MovBoll_Panel2 = True

    End Sub

    ''' <summary>
    ''' Hovering over Panel2 stops Timer2, which freezes the strip, and leaving Panel2 restarts it.
    ''' </summary>
    Private Sub Panel2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.MouseHover
        Timer2.Enabled = False
    End Sub

    Private Sub Panel2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.MouseLeave
        Timer2.Enabled = True
    End Sub

    Private Sub Panel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseMove
        If MovBoll_Panel2 Then
            CurrX = Panel2.Left - MousX + e.X
            CurrY = Panel2.Top - MousY + e.Y
            Panel2.Location = New Point(CurrX, CurrY)

        End If
    End Sub

    Private Sub Panel2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseUp
        MovBoll_Panel2 = False
        WeiZhiTopLeft("q80", "q81", CurrY, CurrX)
    End Sub

    Private Sub LJXName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJXName.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = LJXName.Left
        CurrY = LJXName.Top
        MovBoll_LJXName = True
    End Sub

    Private Sub LJXName_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LJXName.MouseMove
        If MovBoll_LJXName Then
            CurrX = LJXName.Left - MousX + e.X
            CurrY = LJXName.Top - MousY + e.Y
            LJXName.Location = New Point(CurrX, CurrY)
        End If
    End Sub

End Class
