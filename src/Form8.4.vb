' Builds a scrolling winner display on Panel2 from the OLEDB database and plays sound files for
' it. MingDanIMG reads the winner rows for one prize and adds a caption label and a picture for
' each row, laid out in rows whose column count comes from LieShu. LieShu also fills the spacing
' and image-mode fields that the layout reads. The control names "JX_row*col" and "JXIMG_row*col"
' and the shared row counter HangIdInt are what PaoMaDengLocation searches for when Timer1 moves
' rows upward on each tick. WAV files play through SoundPlayer, and MP3 files through MCI command
' strings under the single alias "music".
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    '*** 奖项设置代码
    '*** 奖项设置代码 结束


    Public Sub MingDanIMG(ByVal JXId As String, ByVal JXCount As Integer)
        '列数
        '奖项的列数(JXL)
        Dim LieSh As Integer = 0
        Dim JXL As Integer
        ' LieShu also sets JXJianJuLeft, JXJianJuTop, JXJuZhong and JXImgFangShi, so it must run
        ' before the size-mode and layout code below reads them.
        JXL = LieShu(JXId)
        '奖项的Id(JXId)

        Dim conn As New OleDb.OleDbConnection
        Dim adapter As New OleDb.OleDbDataAdapter
        Dim dsstu As New DataSet
        Dim strSQL As String

        conn.ConnectionString = DB_CnStr()
        conn.Open()
        ' OleDb binds "?" placeholders by position, not by name, so the AddWithValue calls must
        ' stay in Q11, Q1 order. Rows whose Q12 is '1' are left out.
        strSQL = "select Q4,Q5 from shuju where Q11=? and Q1=? and Q12<>'1' order by q0 asc"
        Dim cmd As New OleDb.OleDbCommand(strSQL, conn)
        ' If(x, "") turns Nothing into an empty string, so the parameter value is never null.
        cmd.Parameters.AddWithValue("@Q11", If(ChouJiangQiShu, ""))
        cmd.Parameters.AddWithValue("@Q1", If(JXId, ""))
        Dim m_Read As OleDb.OleDbDataReader = cmd.ExecuteReader()
        Dim tiaojian = ""

        Dim JXI As Integer = 0

        Try
        While m_Read.Read()

            '****************
            Dim JXA As New System.Windows.Forms.Label
            ' JXA is a hidden measuring label. Its auto-sized width, taken from the JXMaxArr(0)
            ' text plus two spaces, gives every caption the same width, so captions line up under
            ' their pictures. Every row adds another one with the same name.
            JXA.Name = "JXa*-0"
            JXA.ForeColor = ImgColor
            JXA.Font = ImgFont

            JXA.Text = JXMaxArr(0) & Space(2)
            JXA.AutoSize = True
            JXA.Visible = False
            Me.Panel2.Controls.Add(JXA)
            '****************


            Dim JXT As New System.Windows.Forms.Label
            Dim JXimg As New System.Windows.Forms.PictureBox

            ' A control gets a column suffix of LieSh + 2 only while the row number is the same as
            ' for the previous control. Otherwise it gets "*0" and becomes the row leader that
            ' scrolling moves. For example, a row of three is named *0, *3 and *4, which is why
            ' the scroll loops start j at 3.
            If HangIdInt_b = HangIdInt Then
                JXT.Name = "JX_" & HangIdInt & "*" & (LieSh + 2)
                JXimg.Name = "JXIMG_" & HangIdInt & "*" & (LieSh + 2)
            Else
                JXT.Name = "JX_" & HangIdInt & "*0"
                JXimg.Name = "JXIMG_" & HangIdInt & "*0"
            End If

            ' HangIdInt_b is a form-level field, so the comparison above also carries across
            ' separate calls.
            HangIdInt_b = HangIdInt

            JXT.ForeColor = ImgColor
            JXT.Font = ImgFont
            JXT.AutoSize = False
            JXT.Width = JXA.Width
            ' During image-mode scrolling the picture is moved to the caption's Top. The extra 265
            ' px, with bottom alignment, puts the text below the 250-px picture.
            JXT.Height = JXA.Height + 265
            JXT.TextAlign = ContentAlignment.BottomCenter

            JXT.ContextMenuStrip = Me.ContextMenuStrip1


            ' XianShiImgTit returns 0 only when the prize's Q42 is "0". Only then does the caption
            ' show the first segment of Q4, split on a fixed separator.
            If XianShiImgTit(JXId) = "0" Then
                Dim JXtitArr() As Object
                JXtitArr = Split(m_Read.Item("Q4"), "÷≡√")
                JXT.Text = JXtitArr(0)

                If YinCangHaoMaWei = True Then
                    ' LenC replaces the characters in the configured position range with '*'.
                    JXT.Text = LenC(JXT.Text)
                End If


            Else
                JXT.Text = ""
            End If


            Try
                ' StartupPath is joined straight onto Q5, so the stored path must begin with a
                ' separator. Copying into a new Bitmap and disposing the loaded image releases the
                ' lock Image.FromFile keeps on the file.
                Dim ImgIn As Image = Image.FromFile(Application.StartupPath & m_Read.Item("Q5"))
                Dim Bitmap As Bitmap = New Bitmap(ImgIn)
                ImgIn.Dispose()
                JXimg.Image = Bitmap

            Catch ex As Exception
                ' Any failure here, including a missing file, an unreadable format or a null Q5,
                ' shows the fixed error image instead.
                JXimg.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/images/sys/error.png")
            End Try


            JXimg.Width = 250
            JXimg.Height = 250
            ' LieShu stores "" rather than DBNull, so an unset mode reaches Case Else and gets
            ' Zoom.
            If IsDBNull(JXImgFangShi) = True Then
                JXimg.SizeMode = PictureBoxSizeMode.Zoom
            Else
                Select Case JXImgFangShi
                    Case "固定尺寸"
                        JXimg.SizeMode = PictureBoxSizeMode.StretchImage
                    Case "原始图片裁切"
                        JXimg.SizeMode = PictureBoxSizeMode.Normal
                    Case "原始图片居中裁切"
                        JXimg.SizeMode = PictureBoxSizeMode.CenterImage
                    Case Else
                        JXimg.SizeMode = PictureBoxSizeMode.Zoom
                End Select

            End If


            If AnJiangXiangLieXianShiBool Then '按顺序排列
                ' This is true when LieSh is a multiple of JXL (0 included), which starts a new
                ' column run at 0.
                If LieSh / JXL = LieSh \ JXL Then
                    LieSh = 0
                End If

                ' Worked example: with Panel2 1200 wide, JXL = 3 and a gap of 50, (1200 - 3*300 +
                ' 50) / 2 = 175, so pictures sit at x = 175, 475 and 775 with equal side margins.
                ' Y = Panel2.Height starts each control just below the visible area.
                JXimg.Location = New System.Drawing.Point(((Me.Panel2.Width - (JXL * (JXimg.Width + JXJianJuLeft)) + JXJianJuLeft) / 2) + LieSh * (JXimg.Width + JXJianJuLeft), Me.Panel2.Height)
                ' (250 - JXA.Width) / 2 centres the fixed-width caption under its picture.
                JXT.Location = New System.Drawing.Point((((Me.Panel2.Width - (JXL * (JXimg.Width + JXJianJuLeft)) + JXJianJuLeft) / 2) + LieSh * (JXimg.Width + JXJianJuLeft)) + ((JXimg.Width - JXA.Width) / 2), Me.Panel2.Height + 265)
                If LieSh = JXL - 1 Then
                    HangIdInt += 1
                End If

                LieSh += 1
                JXI += 1
                ' When JXCount is not a multiple of JXL, the last partial row also closes the row
                ' count. For example, JXCount = 5 and JXL = 3 adds to HangIdInt after items 3 and
                ' 5, giving two rows. This relies on JXCount matching the number of rows the query
                ' returns.
                If JXCount / JXL = JXCount \ JXL Then

                Else
                    If JXI = JXCount Then
                        HangIdInt += 1
                    End If
                End If

            Else

                ' Without ordered layout, the count picks the shape: one item is centred, two use
                ' two columns, and more use three columns, always with a fixed 50-px gap.
                If JXCount = 1 Then
                    JXimg.Location = New System.Drawing.Point((Me.Panel2.Width - JXimg.Width) / 2, Me.Panel2.Height)
                    JXT.Location = New System.Drawing.Point((Me.Panel2.Width - JXA.Width) / 2, Me.Panel2.Height + 265)
                    HangIdInt += 1
                    JXI += 1

                ElseIf JXCount = 2 Then
                    JXimg.Location = New System.Drawing.Point(((Me.Panel2.Width - (2 * (JXimg.Width + 50)) + 50) / 2) + LieSh * (JXimg.Width + 50), Me.Panel2.Height)
                    JXT.Location = New System.Drawing.Point((((Me.Panel2.Width - (2 * (JXimg.Width + 50)) + 50) / 2) + LieSh * (JXimg.Width + 50)) + ((JXimg.Width - JXA.Width) / 2), Me.Panel2.Height + 265)
                    If LieSh = 1 Then
                        HangIdInt += 1
                    End If

                    LieSh += 1
                    JXI += 1

                Else
                    If LieSh / 3 = LieSh \ 3 Then
                        LieSh = 0
                    End If

                    JXimg.Location = New System.Drawing.Point(((Me.Panel2.Width - (3 * (JXimg.Width + 50)) + 50) / 2) + LieSh * (JXimg.Width + 50), Me.Panel2.Height)
                    JXT.Location = New System.Drawing.Point((((Me.Panel2.Width - (3 * (JXimg.Width + 50)) + 50) / 2) + LieSh * (JXimg.Width + 50)) + ((JXimg.Width - JXA.Width) / 2), Me.Panel2.Height + 265)
                    If LieSh = 2 Then
                        HangIdInt += 1
                    End If

                    LieSh += 1
                    JXI += 1
                    If JXCount / 3 = JXCount \ 3 Then

                    Else
                        If JXI = JXCount Then
                            HangIdInt += 1
                        End If
                    End If

                End If

            End If

            JXT.BackColor = Color.Transparent
            JXimg.BackColor = Color.Transparent
            Me.Panel2.Controls.Add(JXimg)
            Me.Panel2.Controls.Add(JXT)

        End While

        Finally
        ' Finally closes the reader and the connection even when building a control throws.
        m_Read.Close()
        conn.Close()
        conn = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns 0 only when a jiangxiang row exists and its Q42 is non-null and equals "0";
    ''' otherwise it returns 1. CInt limits the SQL text to a number and throws on a non-numeric id.
    ''' </summary>
    Public Function XianShiImgTit(ByVal JXId As String)
        Dim conn As New OleDb.OleDbConnection
        Dim adapter As New OleDb.OleDbDataAdapter
        Dim dsstu As New DataSet
        Dim strSQL As String
        Dim cmd As OleDb.OleDbCommand

        conn.ConnectionString = DB_CnStr()
        conn.Open()
        strSQL = "select Q42 from jiangxiang where Q0=" & CInt(JXId)
        cmd = New OleDb.OleDbCommand(strSQL, conn)
        Dim m_Read As OleDb.OleDbDataReader = cmd.ExecuteReader()

        If m_Read.Read() Then

            ' AndAlso skips the string comparison when the value is DBNull.
            If Not IsDBNull(m_Read(0)) AndAlso m_Read(0) = "0" Then
                XianShiImgTit = 0
            Else
                XianShiImgTit = 1
            End If

        Else
            XianShiImgTit = 1
        End If

        m_Read.Close()
        conn.Close()
        conn = Nothing
    End Function

    '获取中文长度 
    Private Function LenCLong(ByVal ps As String) '计算一个字符串中英文混杂的字符串的长度   
        Dim i As Integer
        Dim Lenths As Integer
        Lenths = 0
        ' Characters with a code above 256 count as 2 and all others as 1, so "ab中" gives 4.
        For i = 1 To Len(ps)
            If AscW(Mid(ps, i, 1)) > 256 Then 'AscW(Mid(ps, i, 1)) > 256 则为中文，否则为英文   
                Lenths = Lenths + 2  '中文加2   
            Else
                Lenths = Lenths + 1  '英文加1   
            End If
        Next
        LenCLong = Lenths
    End Function

    '*** 奖项中奖最多排列
    Public Sub MaxJiangXiang()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = DB_CnStr()
        conn.Open()
        Dim cmd As OleDb.OleDbCommand

        ' AnKJSXBool selects ascending instead of descending order by max(Q3), with max(Q0) as the
        ' tie-breaker.
        If AnKJSXBool = False Then
            cmd = New OleDb.OleDbCommand("select Q1,Q2,Q10,max(Q3),max(Q0) from shuju where Q11=? and Q12<>'1' group by Q1,Q2,Q10 order by max(Q3) desc,max(Q0) desc", conn)
        Else
            cmd = New OleDb.OleDbCommand("select Q1,Q2,Q10,max(Q3),max(Q0) from shuju where Q11=? and Q12<>'1' group by Q1,Q2,Q10 order by max(Q3) asc,max(Q0) asc", conn)
        End If
        cmd.Parameters.AddWithValue("@Q11", If(ChouJiangQiShu, ""))
        Dim m_Read As OleDb.OleDbDataReader = cmd.ExecuteReader()

        Dim tiaojian = ""
        While m_Read.Read()
            ' One entry is added per Q1,Q2,Q10 group, so the same Q1 can appear more than once.
            tiaojian = tiaojian & CInt(m_Read.Item(0).ToString) & ","
        End While

        ' This assumes at least one row was read. It strips the trailing comma.
        tiaojian = Microsoft.VisualBasic.Left(tiaojian, Len(tiaojian) - 1)
        MaxYiChouWanJiangArr = Split(tiaojian, ",")
        ' The count is UBound + 1, so "3,1,2" gives 3.
        MaxYiChouWanJiangInt = UBound(MaxYiChouWanJiangArr) + 1
        m_Read.Close()
        conn.Close()
        conn = Nothing
    End Sub


    ''' <summary>
    ''' The parameter JXID is reused to hold the result. Q20 becomes the column count, with 1 when
    ''' it is null or empty. If no jiangxiang row matches, the id passed in is returned unchanged
    ''' and the shared fields keep their earlier values.
    ''' </summary>
    Public Function LieShu(ByVal JXID As Integer)
        '获取参数：
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = DB_CnStr()
        conn.Open()
        Dim cmd As New OleDb.OleDbCommand("select Q20,Q22,Q23,Q35,Q45 from jiangxiang where Q0=" & JXID, conn)
        Dim m_Read As OleDb.OleDbDataReader = cmd.ExecuteReader()
        If m_Read.Read() Then
            If IsDBNull(m_Read("Q20")) = True Then
                JXID = 1
            Else
                If m_Read("Q20") = "" Then
                    JXID = 1
                Else
                    JXID = m_Read("Q20")
                End If
            End If

            ' JXJianJuLeft  JXJianJuTop JXJuZhong
            '***
            If IsDBNull(m_Read("Q22")) = True Then
                ' Null or empty spacing fields default to 50 px. Otherwise the text is converted
                ' implicitly to a number.
                JXJianJuTop = 50
            Else
                If m_Read("Q22") = "" Then
                    JXJianJuTop = 50
                Else
                    JXJianJuTop = m_Read("Q22")
                End If
            End If

            '***
            If IsDBNull(m_Read("Q23")) = True Then
                JXJianJuLeft = 50
            Else
                If m_Read("Q23") = "" Then
                    JXJianJuLeft = 50
                Else
                    JXJianJuLeft = m_Read("Q23")
                End If
            End If

            '***
            If IsDBNull(m_Read("Q35")) = True Then
                JXJuZhong = "居中对齐"
            Else
                If m_Read("Q35") = "" Then
                    JXJuZhong = "居中对齐"
                Else
                    JXJuZhong = m_Read("Q35")
                End If
            End If

            If IsDBNull(m_Read("Q45")) = True Then
                ' "" means that no image mode is set, which MingDanIMG treats as Zoom.
                JXImgFangShi = ""
            Else
                If m_Read("Q45").ToString = "" Then
                    JXImgFangShi = ""
                Else
                    JXImgFangShi = m_Read("Q45").ToString
                End If
            End If

        End If

        m_Read.Close()
        conn.Close()
        conn = Nothing

        Return JXID

    End Function

    Private Function LenC(ByVal ps As String)
        Dim i As Integer
        Dim s As String
        s = ""
        For i = 1 To Len(ps)
            ' The range is 1-based and inclusive. With Sart = 4 and End = 7, "13812345678" becomes
            ' "138****5678".
            If i >= YinCangHaoMaWeiSart And i <= YinCangHaoMaWeiEnd Then
                s = s & "*"
            Else
                s = s & Mid(ps, i, 1)
            End If
        Next
        LenC = s
    End Function

    Public Function DB_CnStr() As String
        Dim CnStr As String
        '注意:Password=后边是密码, 没有密码可以不写
        CnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        DB_CnStr = CnStr
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '控件滚动
        If JGJingZhiBool = True Then
            If GunDongZTBool = True Then
                PaoMaDengLocation(Me.Panel2.Controls)
            Else
                ' When scrolling is switched off, the first row leader is pinned at Top 10. One
                ' more pass lines up the rows after it, and then the timer stops.
                Me.Panel2.Controls("JX_0*0").Top = 10
                '关闭定时器
                PaoMaDengLocation(Me.Panel2.Controls)
                Me.Timer1.Enabled = False
            End If
        Else
            PaoMaDengLocation(Me.Panel2.Controls)
        End If
    End Sub

    Public Sub PaoMaDengLocation(ByVal objs As Control.ControlCollection)
        If WenOrImg Then
            Try

                ' HangIdInt 0 means that no rows were built, so there is nothing to move.
                If HangIdInt = 0 Then Exit Sub
                For i = 0 To HangIdInt - 1

                    ' Once the last row's leader is fully above the panel (Top <= -Height), each
                    ' leader is reset to the bottom edge and the cycle starts again.
                    If Me.Panel2.Controls("JX_" & HangIdInt - 1 & "*0").Top <= -Me.Panel2.Controls("JX_" & HangIdInt - 1 & "*0").Height Then
                        Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Height
                    Else
                        If i > 0 Then
                            ' A row moves up on its own only after the row before it has fully
                            ' left the top. While the previous row is still inside the panel, this
                            ' row is chained below it with a 10-px gap; for example, a previous
                            ' Top of 100 and Height of 60 give 170.
                            If Me.Panel2.Controls("JX_" & i - 1 & "*0").Top <= -Me.Panel2.Controls("JX_" & i - 1 & "*0").Height Then
                                If Me.Panel2.Controls("JX_" & i & "*0").Top > -Me.Panel2.Controls("JX_" & i & "*0").Height Then
                                    Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Controls("JX_" & i & "*0").Top - 40 '往上走
                                End If

                            ElseIf Me.Panel2.Controls("JX_" & i - 1 & "*0").Top < Me.Panel2.Height Then

                                Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Controls("JX_" & i - 1 & "*0").Top + Me.Panel2.Controls("JX_" & i - 1 & "*0").Height + 10
                            End If
                        Else
                            ' Row 0 moves up 40 px per tick until it is entirely above the panel.
                            If Me.Panel2.Controls("JX_0*0").Top > -Me.Panel2.Controls("JX_0*0").Height Then
                                Me.Panel2.Controls("JX_0*0").Top = Me.Panel2.Controls("JX_0*0").Top - 40 '往上走
                            End If
                        End If
                    End If

                    Try
                        ' Non-leader names start at *3. A lookup of a name that is not present
                        ' returns Nothing, so reading .Top throws and the loop stops at the first
                        ' gap in the row.
                        For j = 3 To 73
                            Try

                                Me.Panel2.Controls("JX_" & i & "*" & j).Top = Me.Panel2.Controls("JX_" & i & "*0").Top
                            Catch ex As Exception
                                Exit For
                            End Try

                        Next
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        Else
            Try
                If HangIdInt = 0 Then Exit Sub

                For i = 0 To HangIdInt - 1

                    If Me.Panel2.Controls("JX_" & HangIdInt - 1 & "*0").Top <= -Me.Panel2.Controls("JX_" & HangIdInt - 1 & "*0").Height Then
                        ' Image mode works the same way, but rows restart 265 px lower, chain
                        ' while the previous row is above Height + 300, and use a 20-px gap.
                        Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Height + 265
                    Else
                        If i > 0 Then
                            If Me.Panel2.Controls("JX_" & i - 1 & "*0").Top <= -Me.Panel2.Controls("JX_" & i - 1 & "*0").Height Then
                                If Me.Panel2.Controls("JX_" & i & "*0").Top > -Me.Panel2.Controls("JX_" & i & "*0").Height Then
                                    Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Controls("JX_" & i & "*0").Top - 40 '往上走
                                End If

                            ElseIf Me.Panel2.Controls("JX_" & i - 1 & "*0").Top < Me.Panel2.Height + 300 Then

                                Me.Panel2.Controls("JX_" & i & "*0").Top = Me.Panel2.Controls("JX_" & i - 1 & "*0").Top + Me.Panel2.Controls("JX_" & i - 1 & "*0").Height + 20
                            End If
                        Else
                            If Me.Panel2.Controls("JX_0*0").Top > -Me.Panel2.Controls("JX_0*0").Height Then
                                Me.Panel2.Controls("JX_0*0").Top = Me.Panel2.Controls("JX_0*0").Top - 40 '往上走
                            End If
                        End If
                    End If

                    Try
                        For j = 3 To 23

                            Try
                                Me.Panel2.Controls("JX_" & i & "*" & j).Top = Me.Panel2.Controls("JX_" & i & "*0").Top
                                ' Pictures are given the leader's Top so each caption and picture
                                ' pair moves together.
                                Me.Panel2.Controls("JXIMG_" & i & "*" & j).Top = Me.Panel2.Controls("JX_" & i & "*0").Top
                            Catch ex As Exception
                                Exit For
                            End Try


                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' The leader's picture is aligned separately because the j loop above
                        ' starts at 3.
                        Me.Panel2.Controls("JXIMG_" & i & "*0").Top = Me.Panel2.Controls("JX_" & i & "*0").Top
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        End If


    End Sub


    ''' <summary>
    ''' An empty path, or one not ending in ".wav" in any letter case, stops the current sound and
    ''' returns. A load or play failure also stops it.
    ''' </summary>
    Public Sub PlayFile(ByVal WavPath As String)
        '播放WAV文件
        If WavPath = "" Then
            Me.SoundPlayer.Stop()
            Exit Sub
        End If

        If Microsoft.VisualBasic.Right(WavPath, 4).ToLower = ".wav" Then
        Else
            Me.SoundPlayer.Stop()
            Exit Sub
        End If

        Me.SoundPlayer.SoundLocation = WavPath
        Try
            Me.SoundPlayer.Load()
            Me.SoundPlayer.Play()
        Catch ex As Exception
            Me.SoundPlayer.Stop()
        End Try

    End Sub

    ''' <summary>
    ''' Same checks as PlayFile, but PlayLooping repeats the sound until Stop is called.
    ''' </summary>
    Public Sub PlayFileLoop(ByVal WavPath As String)
        '播放WAV文件
        If WavPath = "" Then
            Me.SoundPlayer.Stop()
            Exit Sub
        End If
        If Microsoft.VisualBasic.Right(WavPath, 4).ToLower = ".wav" Then
        Else
            Me.SoundPlayer.Stop()
            Exit Sub
        End If

        Me.SoundPlayer.SoundLocation = WavPath
        Try
            Me.SoundPlayer.Load()
            Me.SoundPlayer.PlayLooping()
        Catch ex As Exception
            Me.SoundPlayer.Stop()
        End Try

    End Sub

    ''' <summary>
    ''' For MP3, the alias is stopped and closed before a new "open ... alias music", so reopening
    ''' the alias succeeds. The function returns True only when "play" returns 0. For WAV files,
    ''' missing files and other extensions it returns False.
    ''' </summary>
    Private Function PlayMidiFile(ByVal MusicFile As String) As Boolean
        '播放MP3文件

        Try
            If System.IO.File.Exists(MusicFile) Then

                If Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".wav" Then
                    PlayFile(MusicFile)
                ElseIf Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".mp3" Then
                    Dim AbortInfo As String
                    Dim mciReturnValue As Boolean
                    AbortInfo = "stop music"
                    Dim ReturnInfo As String = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "close music"
                    ReturnInfo = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "open """ & MusicFile & """ alias music"
                    ReturnInfo = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "play music"
                    ReturnInfo = ""
                    mciReturnValue = mciSendStringA(AbortInfo, ReturnInfo, 0, 0) = 0
                    Return mciReturnValue

                End If
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Looping version using "play music repeat". Its result is not returned, and errors are
    ''' swallowed.
    ''' </summary>
    Private Function PlayMidiFileLoop(ByVal MusicFile As String)
        '播放MP3文件

        Try
            If System.IO.File.Exists(MusicFile) Then

                If Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".wav" Then
                    PlayFileLoop(MusicFile)
                ElseIf Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".mp3" Then
                    Dim AbortInfo As String
                    Dim mciReturnValue As Object
                    AbortInfo = "stop music"
                    Dim ReturnInfo As String = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "close music"
                    ReturnInfo = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "open """ & MusicFile & """ alias music"
                    ReturnInfo = ""
                    mciSendStringA(AbortInfo, ReturnInfo, 0, 0)

                    AbortInfo = "play music repeat"
                    ReturnInfo = ""
                    mciReturnValue = mciSendStringA(AbortInfo, ReturnInfo, 0, 0) = 0

                End If
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns whether "stop" succeeded. "close" is always sent afterwards, so the alias can be
    ''' opened again.
    ''' </summary>
    Private Function StopMidi() As Boolean
        '停止播放midi
        Dim AbortInfo As String
        Dim mciReturnValue As Boolean
        AbortInfo = "stop music"
        Dim ReturnInfo As String = ""
        mciReturnValue = mciSendStringA(AbortInfo, ReturnInfo, 0, 0) = 0
        ReturnInfo = ""
        AbortInfo = "close music"
        mciSendStringA(AbortInfo, ReturnInfo, 0, 0)
        Return mciReturnValue
        '返回结果，成功则返回真
    End Function

    Private Sub PLogo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            ' The click point is relative to PLogo, so adding PLogo's position converts it to form
            ' coordinates. The text records this position before clamping.
            MRight.Top = e.Y + Me.PLogo.Top
            MRight.Left = e.X + Me.PLogo.Left
            MRight.Text = "上距：" & MRight.Top & "左距：" & MRight.Left

            ' The box is clamped so it stays within the form's bottom and right edges.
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

End Class
