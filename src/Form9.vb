' Displays a full-screen or windowed splash screen whose background, logo, two title labels and
' music all come from the single settings row Q0=1 of table qnbase in a password-protected Access
' database. The Load handler reads that row once and applies defaults wherever a column is null or
' empty, then shows Form3 at the same position. Dragging the logo or a label, or choosing a
' context-menu item, writes the new position, font, colour or hidden flag straight back to the
' same row, so the next load shows the edited layout. Fields CurrX, CurrY, MousX and MousY are
' shared by all three drag sources. The context-menu handlers act on whichever control IdStr
' names, so they depend on ContextMenuStrip1_Opening having run first. WAV files play through a
' SoundPlayer and MP3 files through MCI under the alias "music", and closing the form stops both.
Imports System.Data.OleDb
Imports System.IO

Public Class Form9

    ''' <summary>
    ''' 窗体扩展样式：WS_EX_COMPOSITED 与 WS_EX_LAYERED
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' With WS_EX_COMPOSITED set, Windows paints the form and all of its child controls in
            ' one double-buffered pass.
            Const WS_EX_COMPOSITED As Integer = &H2000000
            Const WS_EX_LAYERED As Integer = &H80000
            Dim _cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            _cp.ExStyle = _cp.ExStyle Or WS_EX_COMPOSITED Or WS_EX_LAYERED
            Return _cp
        End Get
    End Property
    Public Declare Function FlashWindow Lib "user32" (ByVal hwnd As Int32, ByVal bInvert As Boolean) As Int32

    ''' <summary>
    ''' Drag flags, one per movable control; each is set on MouseDown and cleared on MouseUp, so
    ''' MouseMove only moves a control while its button is held.
    ''' </summary>
    Private MovBoll_PLogo, MovBoll_L109, MovBoll_L113 As Boolean
    ''' <summary>
    ''' MousX and MousY hold the press point relative to the dragged control; CurrX and CurrY hold
    ''' its latest form position, which MouseUp saves.
    ''' </summary>
    Private CurrX, CurrY, MousX, MousY As Integer
    ''' <summary>
    ''' Name of the control the context menu was opened on, such as "PLogo", "L109", "L113" or
    ''' "Form9"; every menu handler indexes Me.Controls with it.
    ''' </summary>
    Private IdStr As String

    Private Declare Function mciSendStringA Lib "winmm.dll" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Each stop call sits in its own Try, so a failure in the WAV player still lets the MCI track
    ''' be stopped.
    ''' </summary>
    Private Sub Form9_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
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
    ''' Escape, Space and Enter all close the splash and hand focus back to Form3.
    ''' </summary>
    Private Sub Form9_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Form3.Focus()
        End If
        If e.KeyCode = Keys.Space Then
            Me.Close()
            Form3.Focus()
        End If
        If e.KeyCode = Keys.Enter Then '13
            Me.Close()
            Form3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' One player shared by PlayFile and PlayFileLoop, so starting either one replaces whatever WAV
    ''' was playing.
    ''' </summary>
    Dim SoundPlayer As New System.Media.SoundPlayer

    '播放wav
    Public Sub PlayFile(ByVal WavPath As String)
        ' An empty path, or one not ending in ".wav" in any letter case, stops the current sound
        ' instead of playing.
        If WavPath = "" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        If Microsoft.VisualBasic.Right(WavPath, 4).ToLower <> ".wav" Then
            '评估文件有效性,非wav文件，停止播放
            SoundPlayer.Stop()
            Exit Sub
        End If

        ' Load runs synchronously, so a missing or unreadable file throws here and is turned into
        ' a stop; Play then runs asynchronously.
        SoundPlayer.SoundLocation = WavPath
        Try
            SoundPlayer.Load()
            SoundPlayer.Play()
        Catch ex As Exception
            SoundPlayer.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' Same checks as PlayFile, but PlayLooping repeats the sound until Stop is called, for example
    ''' from FormClosing.
    ''' </summary>
    Public Sub PlayFileLoop(ByVal WavPath As String)
        If WavPath = "" Then
            SoundPlayer.Stop()
            Exit Sub
        End If
        If Microsoft.VisualBasic.Right(WavPath, 4).ToLower <> ".wav" Then
            '评估文件有效性,非wav文件，停止播放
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

    ''' <summary>
    ''' A new connection string is built on every call; the database file is resolved under the
    ''' application's startup folder.
    ''' </summary>
    Public Function DB_CnStr() As String
        DB_CnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "./shuju/db.mdb;Jet OLEDB:Database Password=<db-password>"
    End Function

    '自定义颜色
    Public Sub zidingyiyanse()
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cmd As OleDbCommand

        cn.ConnectionString = DB_CnStr() '设置连接字符串
        cn.Open() '打开连接
        ' Every query and update in this form targets only the row whose Q0 is 1, which holds all
        ' splash settings.
        cmd = New OleDbCommand("select * from qnbase where Q0=" & 1, cn)
        Dim objReader As OleDb.OleDbDataReader
        objReader = cmd.ExecuteReader()
        ' Q166 must split into at least 16 comma-separated parts. EditFont1 writes 16 values, each
        ' followed by a comma, giving 17 parts (UBound 16), so a row it saved passes this check.
        If objReader.Read AndAlso Not IsDBNull(objReader("q166")) AndAlso UBound(Split(objReader("q166"), ",")) >= 15 Then
            'Q166自定义颜色
            Dim tempArray() = Split(objReader("q166"), ",")
            Dim Q1661 As String = tempArray(0)
            Dim Q1662 As String = tempArray(1)
            Dim Q1663 As String = tempArray(2)
            Dim Q1664 As String = tempArray(3)
            Dim Q1665 As String = tempArray(4)
            Dim Q1666 As String = tempArray(5)
            Dim Q1667 As String = tempArray(6)
            Dim Q1668 As String = tempArray(7)
            Dim Q1669 As String = tempArray(8)
            Dim Q16610 As String = tempArray(9)
            Dim Q16611 As String = tempArray(10)
            Dim Q16612 As String = tempArray(11)
            Dim Q16613 As String = tempArray(12)
            Dim Q16614 As String = tempArray(13)
            Dim Q16615 As String = tempArray(14)
            Dim Q16616 As String = tempArray(15)
            ' Val turns each part into a number, and a non-numeric part becomes 0, so the 16
            ' custom swatches are always filled.
            ColorDialog1.CustomColors = New Integer() {Val(Q1661), Val(Q1662), Val(Q1663), Val(Q1664), Val(Q1665), Val(Q1666), Val(Q1667), Val(Q1668), Val(Q1669), Val(Q16610), Val(Q16611), Val(Q16612), Val(Q16613), Val(Q16614), Val(Q16615), Val(Q16616)}
        End If
        cn.Close() '关闭连接、释放资源
        cn = Nothing
    End Sub

    ''' <summary>
    ''' Custom colours are loaded first so the colour dialog already has them when opened from the
    ''' context menu.
    ''' </summary>
    Private Sub Form9_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '自定义颜色
        zidingyiyanse()
        Me.Focus()
        Me.TopMost = True

        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cmd As OleDbCommand

        cn.ConnectionString = DB_CnStr() '设置连接字符串
        cn.Open() '打开连接
        cmd = New OleDbCommand("select * from qnbase where Q0=" & 1, cn)
        Dim objReader As OleDb.OleDbDataReader
        ' The Finally closes the reader and the connection even when applying a setting throws.
        Try
        objReader = cmd.ExecuteReader()
        If objReader.Read Then
            Try
                ' "当前屏幕" or an empty choice leaves the position untouched; "主屏幕" centres the form
                ' on screen 0 using only its width and height.
                If Form1.ComboBox1.Text = "当前屏幕" Or Form1.ComboBox1.Text = "" Then
                Else
                    If Form1.ComboBox1.Text = "主屏幕" Then
                        Me.Left = (Screen.AllScreens(0).Bounds.Width - Me.Width) / 2
                        Me.Top = (Screen.AllScreens(0).Bounds.Height - Me.Height) / 2
                    Else
                        ' The second character of the combo text is taken as the screen index, so
                        ' only indices 0 to 9 fit; a bad index throws and is swallowed, leaving
                        ' the position unchanged. Example: a screen at Left 1920 and width 1920
                        ' with an 800-wide form gives Left 1920 + (1920 - 800) / 2 = 2480.
                        Dim SN As Integer = Mid(Form1.ComboBox1.Text, 2, 1)
                        Me.StartPosition = FormStartPosition.Manual
                        Me.Left = Screen.AllScreens(SN).Bounds.Left + (Screen.AllScreens(SN).Bounds.Width - Me.Width) / 2
                        Me.Top = (Screen.AllScreens(SN).Bounds.Height - Me.Height) / 2
                        Me.WindowState = FormWindowState.Normal
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Q13 null, "0" or empty gives a borderless maximized form; any other value gives a
            ' normal window captioned with Q20 and sized by Q42 and Q43.
            If IsDBNull(objReader("Q13")) Then '背景
                Me.MinimizeBox = False
                Me.MaximizeBox = False
                Me.ControlBox = False
                Me.FormBorderStyle = FormBorderStyle.None
                Me.WindowState = FormWindowState.Maximized
            Else
                If objReader("Q13") = "0" Or objReader("Q13") = "" Then
                    Me.MinimizeBox = False
                    Me.MaximizeBox = False
                    Me.ControlBox = False
                    Me.FormBorderStyle = FormBorderStyle.None
                    Me.WindowState = FormWindowState.Maximized
                Else '自定义
                    Me.MinimizeBox = True '可以最小化
                    Me.MaximizeBox = False '不能最大化
                    Me.ControlBox = True '窗体控制菜单
                    ' Width and height are set before the labels and logo are placed, because
                    ' their default Left is centred using Me.Width.
                    Me.Text = objReader("Q20").ToString
                    If IsDBNull(objReader("Q42")) Then
                        Me.Width = "800"
                    Else
                        If objReader("Q42") = "" Then
                            Me.Width = "800"
                        Else
                            Me.Width = objReader("Q42")
                        End If
                    End If
                    If IsDBNull(objReader("Q43")) Then
                        Me.Height = "600"
                    Else
                        If objReader("Q43") = "" Then
                            Me.Height = "600"
                        Else
                            Me.Height = objReader("Q43")
                        End If
                    End If

                    Me.WindowState = FormWindowState.Normal
                End If
            End If


            'q108音乐
            Dim semusicfile As String
            ' The music path from Q108 is used exactly as stored and is not joined to the startup
            ' folder, unlike the image paths below.
            If IsDBNull(objReader("Q108")) Then
                semusicfile = ""
            Else
                semusicfile = objReader("Q108").ToString
            End If
            'q117音乐循环
            If IsDBNull(objReader("Q117")) Then
                ' Only a Q117 value of "0" loops the music; null or any other value plays it once.
                PlayMidiFile(semusicfile)
            Else
                If objReader("Q117") = "0" Then
                    PlayMidiFileLoop(semusicfile)
                Else
                    PlayMidiFile(semusicfile)
                End If
            End If

            '背景图q106
            Try
                If IsDBNull(objReader("Q106")) Then
                    Me.BackgroundImage = System.Drawing.Image.FromFile("")

                Else
                    If objReader("Q106") = "" Then
                        Me.BackgroundImage = System.Drawing.Image.FromFile("")

                    Else


                        ' The file is copied into a new Bitmap and the original is disposed, so
                        ' the image file on disk is not left locked while shown.
                        Dim sbackImg As Bitmap, sbackgroundImage As Image
                        sbackgroundImage = System.Drawing.Image.FromFile(Application.StartupPath & "/" & objReader("Q106"))
                        sbackImg = New Bitmap(sbackgroundImage)
                        sbackgroundImage.Dispose()
                        Me.BackgroundImage = sbackImg
                    End If

                End If

            Catch ex As Exception

            End Try

            '填充背景方式q107
            If IsDBNull(objReader("Q107")) Then
                ' Null or any unrecognised Q107 value falls back to Stretch.
                Me.BackgroundImageLayout = ImageLayout.Stretch
            Else
                If objReader("Q107") = "自适应" Then
                    Me.BackgroundImageLayout = ImageLayout.Zoom
                ElseIf objReader("Q107") = "平铺" Then
                    Me.BackgroundImageLayout = ImageLayout.Tile
                ElseIf objReader("Q107") = "拉伸" Then
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                ElseIf objReader("Q107") = "居中" Then
                    Me.BackgroundImageLayout = ImageLayout.Center
                ElseIf objReader("Q107") = "正常" Then
                    Me.BackgroundImageLayout = ImageLayout.None
                Else
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                End If
            End If

            '标题显示文字q109
            If IsDBNull(objReader("Q109")) Then
                L109.Text = ""
            Else
                L109.Text = objReader("Q109")
            End If

            '标题显示文字字体q110
            Try
                If IsDBNull(objReader("Q110")) Then
                    L109.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L109.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)

                Else
                    If objReader("Q110") = "" Then
                        L109.ForeColor = Color.FromArgb(255, 255, 255, 0)
                        L109.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)
                    Else '自定义
                        L109.ForeColor = ShowColor(objReader("Q110"))
                        L109.Font = ShowFont(objReader("Q110"))
                    End If

                End If
            Catch ex As Exception

            End Try

            'q111标题显示文字top
            If IsDBNull(objReader("Q111")) Then
                ' Default Top values are 300 for L109, 404 for L113 and 100 for the logo;
                ' ToolStripMenuItemMainAuto restores the same numbers.
                L109.Top = 300
            Else
                If objReader("Q111") = "" Then
                    L109.Top = 300
                Else
                    L109.Top = objReader("Q111")
                End If
            End If
            'q112标题显示文字left
            If IsDBNull(objReader("Q112")) Then
                ' An empty or null left column means centred; the Center menu item saves "" for
                ' exactly this reason. Example: form width 800 and label width 200 give Left 300.
                L109.Left = (Me.Width - L109.Width) / 2
            Else
                If objReader("Q112") = "" Then
                    L109.Left = (Me.Width - L109.Width) / 2
                Else
                    L109.Left = objReader("Q112")
                End If
            End If

            '标题显示文字是否隐藏q148
            If IsDBNull(objReader("Q148")) Then
                ' For Q148, Q149 and Q133, only "0" shows the control; null or anything else hides
                ' it, and EditHide stores "1".
                L109.Visible = False
            Else
                If objReader("Q148") = "0" Then
                    L109.Visible = True
                Else
                    L109.Visible = False
                End If
            End If
            '隐藏第二标题q149
            If IsDBNull(objReader("Q149")) Then
                L113.Visible = False
            Else
                If objReader("Q149") = "0" Then
                    L113.Visible = True
                Else
                    L113.Visible = False
                End If
            End If
            'Q133主logo
            If IsDBNull(objReader("Q133")) Then
                PLogo.Visible = False
            Else
                If objReader("Q133") = "0" Then
                    PLogo.Visible = True
                Else
                    PLogo.Visible = False
                End If
            End If

            '主Logo图片q134
            Try
                If IsDBNull(objReader("Q134")) Then
                    PLogo.BackgroundImage = System.Drawing.Image.FromFile("")

                Else
                    If objReader("Q134") = "" Then
                        PLogo.BackgroundImage = System.Drawing.Image.FromFile("")

                    Else

                        Dim sbackImg As Bitmap, sbackgroundImage As Image
                        sbackgroundImage = System.Drawing.Image.FromFile(Application.StartupPath & "/" & objReader("Q134"))
                        sbackImg = New Bitmap(sbackgroundImage)
                        sbackgroundImage.Dispose()
                        PLogo.BackgroundImage = sbackImg
                    End If

                End If
            Catch ex As Exception

            End Try

            '主Logo宽Q135
            If IsDBNull(objReader("Q135")) Then
                PLogo.Width = "200"
            Else
                If objReader("Q135") = "" Then
                    PLogo.Width = "200"
                Else
                    PLogo.Width = objReader("Q135")
                End If
            End If
            '主Logo高q136
            If IsDBNull(objReader("Q136")) Then
                PLogo.Height = "80"
            Else
                If objReader("Q136") = "" Then
                    PLogo.Height = "80"
                Else
                    PLogo.Height = objReader("Q136")
                End If
            End If
            '主Logotopq137
            If IsDBNull(objReader("Q137")) Then
                PLogo.Top = 100
            Else
                If objReader("Q137") = "" Then
                    PLogo.Top = 100
                Else
                    PLogo.Top = objReader("Q137")
                End If
            End If
            '主Logoleftq138
            If IsDBNull(objReader("Q138")) Then
                ' A null or empty Q138 centres the logo horizontally, while the Main Auto menu
                ' item stores a fixed left of 100.
                PLogo.Left = (Me.Width - PLogo.Width) / 2
            Else
                If objReader("Q138") = "" Then
                    PLogo.Left = (Me.Width - PLogo.Width) / 2
                Else
                    PLogo.Left = objReader("Q138")
                End If
            End If
            '以下是第二标题
            '第二标题显示文字q113
            If IsDBNull(objReader("Q113")) Then
                L113.Text = ""

            Else
                L113.Text = objReader("Q113")
            End If
            '第二标题字体q114
            Try
                If IsDBNull(objReader("Q114")) Then
                    L113.ForeColor = Color.FromArgb(255, 255, 255, 0)
                    L113.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)

                Else
                    If objReader("Q114") = "" Then
                        L113.ForeColor = Color.FromArgb(255, 255, 255, 0)
                        L113.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)
                    Else
                        L113.ForeColor = ShowColor(objReader("Q114"))
                        L113.Font = ShowFont(objReader("Q114"))
                    End If

                End If
            Catch ex As Exception

            End Try

            '第二标题q115top
            If IsDBNull(objReader("Q115")) Then
                L113.Top = 404
            Else
                If objReader("Q115") = "" Then
                    L113.Top = 404
                Else
                    L113.Top = objReader("Q115")
                End If
            End If
            '第二标题q116left
            If IsDBNull(objReader("Q116")) Then
                L113.Left = (Me.Width - L113.Width) / 2
            Else
                If objReader("Q116") = "" Then
                    L113.Left = (Me.Width - L113.Width) / 2
                Else
                    L113.Left = objReader("Q116")
                End If
            End If

        End If
        Finally
        ' objReader stays Nothing if ExecuteReader threw, hence the check before Close.
        If objReader IsNot Nothing Then objReader.Close()
        cn.Close() '关闭连接、释放资源
        End Try
        cn = Nothing

        ' Form3 is shown at the splash's top-left corner; any error while doing so is ignored.
        Try
            Form3.Show()
            Form3.Top = Me.Top
            Form3.Left = Me.Left
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Only existing files ending in ".wav" or ".mp3" are played; any other path does nothing and
    ''' the function returns False.
    ''' </summary>
    Private Function PlayMidiFile(ByVal MusicFile As String) As Boolean
        Try
            If File.Exists(MusicFile) Then
                If Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".wav" Then '评估文件有效性,非wav文件，停止播放
                    PlayFile(MusicFile)
                ElseIf Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".mp3" Then
                    ' The alias "music" is stopped and closed first, so the previous MP3 is
                    ' released before the new file is opened under the same alias.
                    Dim statuCode As String = "stop music"
                    Dim str As String = ""
                    mciSendStringA(statuCode, str, 0, 0)
                    str = "close music"
                    statuCode = ""
                    mciSendStringA(str, statuCode, 0, 0)
                    ' The path is wrapped in quotes so that paths containing spaces remain one MCI
                    ' argument.
                    str = "open """ & MusicFile & """ alias music"
                    statuCode = ""
                    mciSendStringA(str, statuCode, 0, 0)
                    str = "play music"
                    statuCode = ""
                    ' MCI returns 0 on success, so the result is True only when the play command
                    ' was accepted.
                    PlayMidiFile = mciSendStringA(str, statuCode, 0, 0) = 0
                End If
            End If
        Catch e As System.Exception
        End Try
        Return PlayMidiFile

    End Function
    ''' <summary>
    ''' Same sequence as PlayMidiFile, but WAV files go to PlayFileLoop and MP3 files play with the
    ''' "repeat" flag.
    ''' </summary>
    Private Function PlayMidiFileLoop(ByVal MusicFile As String)
        Try
            If File.Exists(MusicFile) Then
                If Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".wav" Then '评估文件有效性,非wav文件，停止播放
                    PlayFileLoop(MusicFile)
                ElseIf Microsoft.VisualBasic.Right(MusicFile, 4).ToLower = ".mp3" Then
                    Dim statuCode As String = "stop music"
                    Dim str As String = ""
                    mciSendStringA(statuCode, str, 0, 0)
                    str = "close music"
                    statuCode = ""
                    mciSendStringA(str, statuCode, 0, 0)
                    str = "open """ & MusicFile & """ alias music"
                    statuCode = ""
                    mciSendStringA(str, statuCode, 0, 0)
                    str = "play music repeat"
                    statuCode = ""
                    PlayMidiFileLoop = mciSendStringA(str, statuCode, 0, 0) = 0
                End If
            End If
        Catch e As System.Exception
        End Try
        Return Nothing

    End Function
    ''' <summary>
    ''' The result reflects only the stop command; closing the alias afterwards releases the device
    ''' whatever stop returned.
    ''' </summary>
    Private Function StopMidi() As [Boolean]
        Dim statuCode As String = "stop music"
        Dim str As String = ""
        Dim result As Boolean = mciSendStringA(statuCode, str, 0, 0) = 0
        str = "close music"
        statuCode = ""
        mciSendStringA(str, statuCode, 0, 0)
        Return result
    End Function

    ''' <summary>
    ''' A right click shows MRight at the click point with its coordinates; any other button closes
    ''' the splash and focuses Form3.
    ''' </summary>
    Private Sub Form9_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True

            ' The text is built before clamping, so it shows the true click point even when the
            ' label is then pushed back inside the form.
            MRight.Text = "上距：" & e.Y & "左距：" & e.X

            MRight.Top = e.Y
            MRight.Left = e.X

            ' Keeps the label fully inside the form. Example: form height 600, label height 20,
            ' click at Y 590 gives Top 580.
            If MRight.Top >= Me.Height - MRight.Height Then
                MRight.Top = Me.Height - MRight.Height
            End If
            If MRight.Left >= Me.Width - MRight.Width Then
                MRight.Left = Me.Width - MRight.Width
            End If
        Else
            MRight.Visible = False
            Me.Close()
            Form3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Right-click on the logo; e.X and e.Y are relative to the logo, so the logo's Left and Top
    ''' are added to get form coordinates.
    ''' </summary>
    Private Sub PLogo_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MRight.Visible = True
            MRight.Top = e.Y + PLogo.Top
            MRight.Left = e.X + PLogo.Left

            ' Here the text is built after the offset is added, so it shows form coordinates, but
            ' before clamping.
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
    ''' Records the grab point inside the logo and its current position; if the logo is released
    ''' without moving, MouseUp saves this unchanged position.
    ''' </summary>
    Private Sub PLogo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = PLogo.Left
        CurrY = PLogo.Top
        MovBoll_PLogo = True
    End Sub
    Private Sub PLogo_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseMove
        If MovBoll_PLogo Then
            ' The control moves by the mouse's displacement from the grab point. Example: Left
            ' 100, grabbed at e.X 20, mouse now at e.X 25 gives Left 105.
            CurrX = (PLogo.Left - MousX + e.X)
            CurrY = (PLogo.Top - MousY + e.Y)
            PLogo.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    ''' <summary>
    ''' Saves the last dragged position into the logo's top and left columns, Q137 and Q138.
    ''' </summary>
    Private Sub PLogo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PLogo.MouseUp
        MovBoll_PLogo = False
        '回写数据到数据库
        WeiZhiTopLeft("q137", "q138", CurrY, CurrX)
    End Sub

    '回写位置top,left数据库
    Public Sub WeiZhiTopLeft(ByVal TopIntId As String, ByVal LeftIntId As String, ByVal TopIntVal As String, ByVal LeftIntVal As String)
        ' Opens its own connection per call. Column names are joined into the SQL inside brackets,
        ' and the values go through OleDb "?" placeholders, which bind by position, so the two
        ' AddWithValue calls must stay in the same order as the placeholders.
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim sql As String

        cn.ConnectionString = DB_CnStr() '设置连接字符串
        cn.Open() '打开连接

        cmd = New System.Data.OleDb.OleDbCommand

        sql = "update qnbase set [" & TopIntId & "]=?,[" & LeftIntId & "]=? where [q0]=" & 1
        cmd = New System.Data.OleDb.OleDbCommand(sql, cn) '创建SQL命令对象
        ' A Nothing value is stored as "", which the Load handler reads as "use the default";
        ' numeric Top and Left arguments arrive already converted to strings.
        cmd.Parameters.AddWithValue("@TopIntVal", If(TopIntVal, ""))
        cmd.Parameters.AddWithValue("@LeftIntVal", If(LeftIntVal, ""))
        cmd.ExecuteNonQuery() '执行Update操作.
        cn.Close() '关闭连接、释放资源
        cn = Nothing

    End Sub

    ''' <summary>
    ''' Same drag logic as the logo, saved to Q111 and Q112 for the first title.
    ''' </summary>
    Private Sub L109_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L109.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L109.Left
        CurrY = L109.Top
        MovBoll_L109 = True
    End Sub
    Private Sub L109_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L109.MouseMove
        If MovBoll_L109 Then
            CurrX = (L109.Left - MousX + e.X)
            CurrY = (L109.Top - MousY + e.Y)
            L109.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L109_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L109.MouseUp
        MovBoll_L109 = False
        '回写数据到数据库
        WeiZhiTopLeft("q111", "q112", CurrY, CurrX)
    End Sub
    ''' <summary>
    ''' Same drag logic as the logo, saved to Q115 and Q116 for the second title.
    ''' </summary>
    Private Sub L113_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L113.MouseDown
        MousX = e.X
        MousY = e.Y
        CurrX = L113.Left
        CurrY = L113.Top
        MovBoll_L113 = True
    End Sub
    Private Sub L113_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L113.MouseMove
        If MovBoll_L113 Then
            CurrX = (L113.Left - MousX + e.X)
            CurrY = (L113.Top - MousY + e.Y)
            L113.Location = New Point(CurrX, CurrY)
        End If
    End Sub

    Private Sub L113_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles L113.MouseUp
        MovBoll_L113 = False
        '回写数据到数据库
        WeiZhiTopLeft("q115", "q116", CurrY, CurrX)
    End Sub
    '设置
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' SourceControl is read late-bound and its name is kept for the click handlers that
        ' follow. The font and colour items show only for labels, Main Auto only on the form
        ' itself, and Hide and Center only for child controls.
        IdStr = sender.SourceControl.Name
        If IdStr = "PLogo" Or IdStr = "Form9" Then
            ToolStripMenuItemFont.Visible = False
            ToolStripMenuItem.Visible = False
        Else
            ToolStripMenuItemFont.Visible = True
            ToolStripMenuItem.Visible = True
        End If
        If IdStr = "Form9" Then
            ToolStripMenuItemMainAuto.Visible = True
        Else
            ToolStripMenuItemMainAuto.Visible = False
        End If
        If IdStr = "Form9" Then
            ToolStripMenuItemHide.Visible = False
        Else
            ToolStripMenuItemHide.Visible = True
        End If
        If IdStr = "Form9" Then
            ToolStripMenuItemCenter.Visible = False
        Else
            ToolStripMenuItemCenter.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only the two labels map to font columns, Q110 and Q114; for any other IdStr nothing happens.
    ''' </summary>
    Private Sub ToolStripMenuItemFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFont.Click
        If IdStr = "L109" Then
            EditFont("q110")
            '一号标题字体

        End If
        If IdStr = "L113" Then
            '二号标题字体
            EditFont("q114")
        End If

    End Sub

    Private Sub ToolStripMenuItemCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCenter.Click

        ' Centres the control horizontally, then saves its current Top and an empty left, so the
        ' Load handler will keep it centred even after a resize.
        Me.Controls(IdStr).Left = (Me.Width - Me.Controls(IdStr).Width) / 2

        If IdStr = "L109" Then
            WeiZhiTopLeft("q111", "q112", Me.Controls(IdStr).Top, "")
        End If
        If IdStr = "L113" Then
            WeiZhiTopLeft("q115", "q116", Me.Controls(IdStr).Top, "")
        End If
        If IdStr = "PLogo" Then
            WeiZhiTopLeft("q137", "q138", Me.Controls(IdStr).Top, "")
        End If
    End Sub

    Private Sub ToolStripMenuItemHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHide.Click
        ' The control is hidden at once, and the matching flag column is set to "1" so it stays
        ' hidden on the next load.
        Me.Controls(IdStr).Visible = False
        If IdStr = "L109" Then
            EditHide("q148")
        End If
        If IdStr = "L113" Then
            EditHide("q149")
        End If
        If IdStr = "PLogo" Then
            EditHide("q133")
        End If
    End Sub

    '字体设置
    Public Sub EditFont(ByVal Qid As String)
        ' The dialog starts from the control's current font and colour, and the chosen values are
        ' applied and then saved through FontFun. ShowDialog's result is not checked, so after
        ' Cancel the dialog still holds the values assigned above and these are written back.
        Try
            FontDialog1.Font = Me.Controls(IdStr).Font
            FontDialog1.Color = Me.Controls(IdStr).ForeColor
            FontDialog1.ShowDialog()
            Me.Controls(IdStr).Font = FontDialog1.Font
            Me.Controls(IdStr).ForeColor = FontDialog1.Color
            Dim tempStrs As String = FontFun(FontDialog1.Font, FontDialog1.Color)
            EditQNBase(Qid, tempStrs) '保存到数据库
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Changes colour only. FontFun records the control's current font alongside the new
    ''' colour. The dialog's 16 custom colours are also saved to Q166.
    ''' </summary>
    Public Sub EditFont1(ByVal Qid As String)
        Try
            ColorDialog1.Color = Me.Controls(IdStr).ForeColor
            ColorDialog1.ShowDialog()
            Me.Controls(IdStr).ForeColor = ColorDialog1.Color
            Dim tempStrs As String = FontFun(Me.Controls(IdStr).Font, ColorDialog1.Color)
            EditQNBase(Qid, tempStrs) '保存到数据库

            '自定义颜色q166
            Dim Q166Str As String = ""
            ' Each of the 16 values gets a trailing comma, which yields the 17-part string that
            ' zidingyiyanse accepts.
            For i As Integer = 0 To 15
                Q166Str &= ColorDialog1.CustomColors(i) & ","
            Next
            EditQNBase("Q166", Q166Str)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '字体处理
    Public Function FontFun(ByVal SFont As System.Drawing.Font, ByVal SColor As System.Drawing.Color)
        ' Builds the same 10-field layout that ShowFont reads: ARGB colour, name, size, units,
        ' charset, vertical (0 or 1), bold, italic, underline, strikeout.
        Dim retrunStr As String = ""
        retrunStr = SColor.ToArgb
        Dim tempStr As String()
        Dim tempS() As String
        ' Font.ToString has the form "[Font: Name=…, Size=…, Units=…, GdiCharSet=…,
        ' GdiVerticalFont=…]". Mid drops the brackets, and splitting on "," gives five "key=value"
        ' parts.
        tempStr = Split(Mid(SFont.ToString, 2, Len(SFont.ToString) - 2), ",")
        ' Only the value after each "=" is kept, with True and False rewritten as 1 and 0.
        ' Example: red 12pt Arial Bold gives "-65536,Arial,12,3,1,0,1,0,0,0".
        For i1 As Object = LBound(tempStr) To UBound(tempStr)
            tempS = Split(tempStr(i1), "=")
            retrunStr &= "," & Replace(Replace(tempS(1), "True", "1", 1, -1), "False", "0", 1, -1)
        Next
        ' The four style flags are appended as 0 or 1 in the order bold, italic, underline,
        ' strikeout, matching ShowFont's indices 6 to 9.
        If SFont.Bold = True Then
            retrunStr &= ",1"
        Else
            retrunStr &= ",0"
        End If
        If SFont.Italic = True Then
            retrunStr &= ",1"
        Else
            retrunStr &= ",0"
        End If
        If SFont.Underline = True Then
            retrunStr &= ",1"
        Else
            retrunStr &= ",0"
        End If
        If SFont.Strikeout = True Then
            retrunStr &= ",1"
        Else
            retrunStr &= ",0"
        End If
        FontFun = retrunStr
    End Function
    '保存到数据源
    Public Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)
        ' Writes one string into the named column of the settings row. The column name is placed
        ' inside the SQL and the value is bound to the single "?" placeholder.
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim sql As String

        cn.ConnectionString = DB_CnStr() '设置连接字符串
        cn.Open() '打开连接

        cmd = New System.Data.OleDb.OleDbCommand
        sql = "update qnbase set [" & Q & "]=? where [q0]=" & 1
        cmd = New System.Data.OleDb.OleDbCommand(sql, cn) '创建SQL命令对象
        cmd.Parameters.AddWithValue("@QZhi", If(QZhi, ""))
        cmd.ExecuteNonQuery() '执行Update操作.
        cn.Close() '关闭连接、释放资源
        cn = Nothing
    End Sub
    '隐藏显示
    Public Sub EditHide(ByVal Qid As String)
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim sql As String

        cn.ConnectionString = DB_CnStr() '设置连接字符串
        cn.Open() '打开连接

        cmd = New System.Data.OleDb.OleDbCommand
        ' Stores the literal '1', which the Load handler treats as hidden because only "0" shows a
        ' control.
        sql = "update qnbase set [" & Qid & "]='1' where [q0]=" & 1
        cmd = New System.Data.OleDb.OleDbCommand(sql, cn) '创建SQL命令对象
        cmd.ExecuteNonQuery() '执行Update操作.
        cn.Close() '关闭连接、释放资源
        cn = Nothing
    End Sub

    ''' <summary>
    ''' Resets both titles to their default tops centred horizontally, saving an empty left, and
    ''' puts the logo at a fixed 100,100 that is saved explicitly.
    ''' </summary>
    Private Sub ToolStripMenuItemMainAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMainAuto.Click

        L109.Top = 300
        L109.Left = (Me.Width - L109.Width) / 2
        WeiZhiTopLeft("q111", "q112", L109.Top, "")
        L113.Top = 404
        L113.Left = (Me.Width - L113.Width) / 2
        WeiZhiTopLeft("q115", "q116", L113.Top, "")
        PLogo.Top = 100
        PLogo.Left = 100
        WeiZhiTopLeft("q137", "q138", PLogo.Top, PLogo.Left)

    End Sub

    Private Sub MRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MRight.Click

    End Sub

    ''' <summary>
    ''' Opens the colour-only editor for whichever label the menu was opened on.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem.Click
        If IdStr = "L109" Then
            EditFont1("q110")
            '一号标题字体

        End If
        If IdStr = "L113" Then
            '二号标题字体
            EditFont1("q114")
        End If

    End Sub

    ''' <summary>
    ''' Only the first field, the ARGB integer written by FontFun, is used; if the string is empty
    ''' or unparsable, the fallback is opaque yellow.
    ''' </summary>
    Function ShowColor(ByVal SStr As String)
        Try
            Dim tempStr As String()
            tempStr = Split(SStr, ",")
            ShowColor = Color.FromArgb(tempStr(0))

        Catch ex As Exception
            ShowColor = Color.FromArgb(255, 255, 255, 0)
        End Try

    End Function
    '获取字体 颜色,字体名,大小,单位,字符集,竖排,加粗,倾斜,下划线,删除线
    Function ShowFont(ByVal SStr As String)
        ' Expects at least the 10 fields written by FontFun; fewer fields, an unknown family or a
        ' bad number throws and falls back to the bold default font.
        Try
            Dim tempStr As String()

            tempStr = Split(SStr, ",")
            Dim Q11811 As String = tempStr(0)
            Dim Q11812 As String = tempStr(1)
            Dim Q11813 As String = tempStr(2)
            Dim Q11814 As String = tempStr(3)
            Dim Q11815 As String = tempStr(4)
            Dim Q11816 As String = tempStr(5)
            Dim Q11817 As String = tempStr(6)
            Dim Q11818 As String = tempStr(7)
            Dim Q11819 As String = tempStr(8)
            Dim Q11820 As String = tempStr(9)
            Dim SFF As System.Drawing.FontFamily
            Dim SGU As System.Drawing.GraphicsUnit
            Dim SFS As System.Drawing.FontStyle
            ' The FontFamily constructor throws for a family name that is not installed, which
            ' also leads to the fallback.
            SFF = New System.Drawing.FontFamily(Q11812)
            SFS = System.Drawing.FontStyle.Regular '常规
            ' The string fields are compared with 1 through numeric conversion, so "1" sets the
            ' style bit and "0" leaves it clear.
            If Q11817 = 1 Then SFS = (SFS Or System.Drawing.FontStyle.Bold) '加粗
            If Q11818 = 1 Then SFS = (SFS Or System.Drawing.FontStyle.Italic) '倾斜
            If Q11819 = 1 Then SFS = (SFS Or System.Drawing.FontStyle.Underline) '下划线
            If Q11820 = 1 Then SFS = (SFS Or System.Drawing.FontStyle.Strikeout) '删除线
            ' The units field holds the numeric GraphicsUnit value that FontFun recorded from
            ' Font.ToString.
            SGU = CType(Q11814, GraphicsUnit)
            ShowFont = New System.Drawing.Font(SFF, CSng(Q11813), SFS, SGU, CType(Q11815, Byte), CType(Q11816, Boolean))
        Catch ex As Exception
            ShowFont = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte), False)
        End Try

    End Function

End Class
