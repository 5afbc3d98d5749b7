' Starts or stops one drawing of the lottery, depending on ChouJiangKaiGuan, and flips that flag
' so the next call does the opposite. The start branch steps down from the current prize to the
' next one that still has winners, lays out that prize's labels, image and text styles from the
' per-prize arrays, and builds the pool of names to scroll. It then starts the music, Zhong and
' Timer1. The stop branch halts the sounds, passes Panel1's controls to IsJXText and restores the
' start button image. ChouJiangBaoHuBool is False while Chou runs and is set True only once a
' start or a finished event has been fully set up.
Partial Public Class Form3
    Inherits Form

    '抽奖参数
    Public Sub Chou()
        ' Cleared first so that, if the method leaves early (for example on a short name list),
        ' the flag is still False.
        ChouJiangBaoHuBool = False
        ' QiDongShu counts calls to Chou. With CFOUBool False, every call from the twentieth on
        ' shows Panel7 over the form.
        QiDongShu = QiDongShu + 1
        If CFOUBool = False Then
            If QiDongShu >= 20 Then
                Panel7.Visible = True
                ' Panel7 is inset 100 px on each side. For a 1024x768 form it is 824x568, placed
                ' at (100,100).
                Panel7.Width = Me.Width - 200
                Panel7.Height = Me.Height - 200
                Panel7.Top = "100"
                Panel7.Left = "100"

                Panel8.Width = Panel7.Width
                Panel8.Height = "40"

                Panel9.Top = "5"
                ' Panel9 is pinned to Panel7's top-right corner, with a 5 px margin.
                Panel9.Left = Panel7.Width - Panel9.Width - 5

                Button3.Top = Panel7.Height - Button3.Height - 20
                Button3.Left = (Panel7.Width - Button3.Width) / 2

                Me.TopMost = True
            End If
        End If

        ' True means idle, so this call starts a round. The flag is cleared at once, so the next
        ' call takes the stop branch below.
        If ChouJiangKaiGuan = True Then
            ChouJiangBaoHuBool = False
            ChouJiangKaiGuan = False
            ChaRuBool = False
            Try
                Dim img As Image
                ' The file is copied into a new Bitmap and the original is disposed.
                ' Image.FromFile keeps its file locked until disposal, so this frees the file on
                ' disk. Load errors are ignored and leave the old image.
                Dim bmp As Image = Image.FromFile(TingZhiTu)
                img = New Bitmap(bmp)
                bmp.Dispose()
                PanelButton.BackgroundImage = img
            Catch ex As Exception
            End Try
            ' Walks DangQianJiangXiang downward past prizes whose remaining winner count is zero
            ' or less. The loop ends on the first prize that still has winners, or when the index
            ' drops below zero.
            Do While (1 = 1)
                ' All prizes are used up. Q91 is stored as "-2", the start image comes back, and
                ' the method exits without starting a round.
                If DangQianJiangXiang < 0 Then
                    EditQNBase("Q91", "-2")
                    LZhuangTai.Text = "[" & ChouJiangQiShu & "]抽奖活动已结束。"
                    ZhuangTaiLeftSub()
                    ChouJiangKaiGuan = True
                    Try
                        Dim img As Image
                        Dim bmp As Image = Image.FromFile(KaiShiTu)
                        img = New Bitmap(bmp)
                        bmp.Dispose()
                        PanelButton.BackgroundImage = img
                    Catch ex As Exception
                    End Try
                    ' When the event ends, Q93Bool and Q94Bool choose between showing Panel16 here
                    ' and passing the event data to Form1's labels before opening Form8.
                    If Q93Bool = True Then
                        If Q94Bool = True Then
                            Label16.Name = "jieguo"
                            Panel16.Visible = True
                            Button7.Focus()
                        Else
                            My.Forms.Form1.LChouJiangQiShu.Text = ChouJiangQiShu
                            My.Forms.Form1.LWenOrImgStr.Text = WenOrImgStr
                            My.Forms.Form1.LYiChouWanJiang.Text = 0
                            My.Forms.Form8.Show()
                        End If

                    End If
                    ChouJiangBaoHuBool = True
                    Exit Sub
                End If
                ' A status of "-1" gets a fresh timestamp as the event number, saved under Q90.
                ' The test runs on every pass of the loop, because the status does not change
                ' inside it.
                If ChouJiangHuoDongZhuangTai = "-1" Then
                    ChouJiangQiShu = Format(Now, "yyyy-MM-dd HH:mm:ss")
                    EditQNBase("Q90", ChouJiangQiShu)
                End If
                If JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) <= 0 Then
                    DangQianJiangXiang = DangQianJiangXiang - 1
                Else
                    Exit Do
                End If
            Loop

            ' The chosen prize index is both the event status and the Q91 value, so later calls
            ' resume from this prize.
            ChouJiangHuoDongZhuangTai = DangQianJiangXiang
            EditQNBase("Q91", DangQianJiangXiang)

            '奖项名称
            If JiangXiangNameXianShiArr(DangQianJiangXiang) = "0" Then
                LJXName.Visible = True
            Else
                LJXName.Visible = False
            End If
            LJXName.Text = JiangXiangNameArr(DangQianJiangXiang)
            Try
                ' A DBNull or empty style gives opaque yellow (alpha 255, RGB 255,255,0) in 42pt
                ' bold 宋体. Otherwise ShowColor and ShowFont parse the stored string. Any exception
                ' is swallowed, so the label keeps its previous style.
                If IsDBNull(JiangXiangNameFontArr(DangQianJiangXiang)) Then
                    LJXName.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    LJXName.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                ElseIf JiangXiangNameFontArr(DangQianJiangXiang) = "" Then
                    LJXName.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    LJXName.Font = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                Else
                    LJXName.ForeColor = ShowColor(JiangXiangNameFontArr(DangQianJiangXiang))
                    LJXName.Font = ShowFont(JiangXiangNameFontArr(DangQianJiangXiang))
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(JiangXiangNameTopArr(DangQianJiangXiang)) Then
                LJXName.Top = 190
            ElseIf JiangXiangNameTopArr(DangQianJiangXiang) = "" Then
                LJXName.Top = 190
            Else
                LJXName.Top = JiangXiangNameTopArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangNameLeftArr(DangQianJiangXiang)) Then
                ' With no stored left, the label is centred. For a 1024 px form and a 400 px
                ' label, Left = 312.
                LJXName.Left = (Me.Width - LJXName.Width) / 2
            ElseIf JiangXiangNameLeftArr(DangQianJiangXiang) = "" Then
                LJXName.Left = (Me.Width - LJXName.Width) / 2
            Else
                LJXName.Left = JiangXiangNameLeftArr(DangQianJiangXiang)
            End If


            '奖品名称
            If JiangXiangJPNameXianShiArr(DangQianJiangXiang) = "0" Then
                LJPName.Visible = True
            Else
                LJPName.Visible = False
            End If
            LJPName.Text = JiangXiangJPNameArr(DangQianJiangXiang)
            Try
                If IsDBNull(JiangXiangJPNameFontArr(DangQianJiangXiang)) Then
                    LJPName.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    LJPName.Font = New Font("宋体", 20, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                ElseIf JiangXiangJPNameFontArr(DangQianJiangXiang) = "" Then
                    LJPName.ForeColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    LJPName.Font = New Font("宋体", 20, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                Else
                    LJPName.ForeColor = ShowColor(JiangXiangJPNameFontArr(DangQianJiangXiang))
                    LJPName.Font = ShowFont(JiangXiangJPNameFontArr(DangQianJiangXiang))
                End If
            Catch ex As Exception

            End Try
            If IsDBNull(JiangXiangJPNameTopArr(DangQianJiangXiang)) Then
                LJPName.Top = 300
            ElseIf JiangXiangJPNameTopArr(DangQianJiangXiang) = "" Then
                LJPName.Top = 300
            Else
                LJPName.Top = JiangXiangJPNameTopArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangJPNameLeftArr(DangQianJiangXiang)) Then
                LJPName.Left = (Me.Width - LJPName.Width) / 2
            ElseIf JiangXiangJPNameLeftArr(DangQianJiangXiang) = "" Then
                LJPName.Left = (Me.Width - LJPName.Width) / 2
            ElseIf JiangXiangJPNameLeftArr(DangQianJiangXiang) = "r" Then
                LJPName.Left = Me.Width - LJPName.Width - 20
            Else
                LJPName.Left = JiangXiangJPNameLeftArr(DangQianJiangXiang)
            End If

            '奖品图片
            If JiangXiangJPImgXianShiArr(DangQianJiangXiang) = "0" Then
                LJPImg.Visible = True
            Else
                LJPImg.Visible = False
            End If
            ' If the prize image fails to load (missing or bad path), the background is cleared
            ' instead of keeping the previous prize's picture.
            Try
                Dim img As Image
                Dim bmp As Image = Image.FromFile(JiangXiangJPImgArr(DangQianJiangXiang))

                img = New Bitmap(bmp)
                bmp.Dispose()
                LJPImg.BackgroundImage = img
            Catch ex As Exception
                LJPImg.BackgroundImage = Nothing
            End Try
            ' Size defaults are 200x200 and Top defaults to 350. These are set before Left, so
            ' centring and "r" use the new width.
            If IsDBNull(JiangXiangJPImgWidthArr(DangQianJiangXiang)) Then
                LJPImg.Width = 200
            ElseIf JiangXiangJPImgWidthArr(DangQianJiangXiang) = "" Then
                LJPImg.Width = 200
            Else
                LJPImg.Width = JiangXiangJPImgWidthArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangJPImgHeightArr(DangQianJiangXiang)) Then
                LJPImg.Height = 200
            ElseIf JiangXiangJPImgHeightArr(DangQianJiangXiang) = "" Then
                LJPImg.Height = 200
            Else
                LJPImg.Height = JiangXiangJPImgHeightArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangJPImgTopArr(DangQianJiangXiang)) Then
                LJPImg.Top = 350
            ElseIf JiangXiangJPImgTopArr(DangQianJiangXiang) = "" Then
                LJPImg.Top = 350
            Else
                LJPImg.Top = JiangXiangJPImgTopArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangJPImgLeftArr(DangQianJiangXiang)) Then
                LJPImg.Left = (Me.Width - LJPImg.Width) / 2
            ElseIf JiangXiangJPImgLeftArr(DangQianJiangXiang) = "" Then
                LJPImg.Left = (Me.Width - LJPImg.Width) / 2
            ElseIf JiangXiangJPImgLeftArr(DangQianJiangXiang) = "r" Then
                LJPImg.Left = Me.Width - LJPImg.Width - 20
            Else
                LJPImg.Left = JiangXiangJPImgLeftArr(DangQianJiangXiang)
            End If

            '奖项文字

            Try
                ' Winner text is drawn later from JXTxtColor and JXTxtFont, so only these values
                ' are stored here. Defaults match the prize-name label.
                If IsDBNull(JiangXiangTxtFontArr(DangQianJiangXiang)) Then
                    JXTxtColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    JXTxtFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                ElseIf JiangXiangTxtFontArr(DangQianJiangXiang) = "" Then
                    JXTxtColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
                    JXTxtFont = New Font("宋体", 42, FontStyle.Bold, GraphicsUnit.Point, System.Byte.Parse("134"), False)
                Else
                    JXTxtColor = ShowColor(JiangXiangTxtFontArr(DangQianJiangXiang))
                    JXTxtFont = ShowFont(JiangXiangTxtFontArr(DangQianJiangXiang))
                End If
            Catch ex As Exception

            End Try

            If IsDBNull(JiangXiangTxtTopArr(DangQianJiangXiang)) Then
                JXTxtTop = 320
            ElseIf JiangXiangTxtTopArr(DangQianJiangXiang) = "" Then
                JXTxtTop = 320
            Else
                JXTxtTop = JiangXiangTxtTopArr(DangQianJiangXiang)
            End If
            If IsDBNull(JiangXiangTxtLeftArr(DangQianJiangXiang)) Then
                ' When no left is configured, JXTxtLeft gets 999999999 instead of a pixel
                ' position.
                JXTxtLeft = 999999999
            ElseIf JiangXiangTxtLeftArr(DangQianJiangXiang) = "" Then
                JXTxtLeft = 999999999
            Else
                JXTxtLeft = JiangXiangTxtLeftArr(DangQianJiangXiang)
            End If

            '上下边距
            If IsDBNull(JiangXiangTxtJianTopArr(DangQianJiangXiang)) Then
                JXTxtJianTop = 20
            ElseIf JiangXiangTxtJianTopArr(DangQianJiangXiang) = "" Then
                JXTxtJianTop = 20
            Else
                JXTxtJianTop = JiangXiangTxtJianTopArr(DangQianJiangXiang)
            End If

            '左右边距
            If IsDBNull(JiangXiangTxtJianLeftArr(DangQianJiangXiang)) Then
                JXTxtJianLeft = 20
            ElseIf JiangXiangTxtJianLeftArr(DangQianJiangXiang) = "" Then
                JXTxtJianLeft = 20
            Else
                JXTxtJianLeft = JiangXiangTxtJianLeftArr(DangQianJiangXiang)
            End If


            '每屏人数
            MeiPingXianShi = MeiPingXianShiArr(DangQianJiangXiang)
            '分几列
            If IsDBNull(LieShuArr(DangQianJiangXiang)) Then
                LieShu = 1
            ElseIf LieShuArr(DangQianJiangXiang) = "" Then
                LieShu = 1
            Else
                LieShu = LieShuArr(DangQianJiangXiang)
            End If

            '————————————————分奖现逻辑————————————————————

            If (JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) Mod MeiPingXianShi) <> 0 Then
                If (MeiPingXianShi * (JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) \ MeiPingXianShi) = DangQianJiangXiangZhongJiangRenShu) Then
                    '每屏人数 等于 余数
                    MeiPingXianShi = JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) Mod MeiPingXianShi
                End If
            End If


            ' With preset winners, the pool is built from both the preset names and the remaining
            ' names.
            If NeiDingBol = True Then
                '考虑内定数据情况
                ShowMingDanShengYuNeiDing()
                ShowMingDanShengYu(MingDanShu)

                ' This drops the last element of both scroll arrays. A length of 5 becomes upper
                ' bound 3, which is 4 items. A length of 1 is left alone, so the arrays never
                ' become empty.
                If GunDongShuJuArr.Length <> 1 Then
                    ReDim Preserve GunDongShuJuArr(0 To GunDongShuJuArr.Length - 2)
                    ReDim Preserve GunDongShuJuIMGArr(0 To GunDongShuJuIMGArr.Length - 2)
                End If
                If ChuJiangFangShi = True Then
                    '名单中人员不够 即停止抽奖
                    If MeiPingXianShi > DangQianNeiDingShengYuInt + ZongNeiDingShengYuInt + ZhengChangChouShengYuInt Then
                        MsgBox("当前奖项抽奖名单数据，少于中奖数据！" & vbCrLf & vbCrLf & "检查一下是否删除名单设置过多或者名单被其他奖项占用。" & vbCrLf & vbCrLf & "请增加抽奖名单数据，或减少奖项中奖数量。" & vbCrLf & vbCrLf & LianXi)
                        ChouJiangKaiGuan = True
                        Try
                            My.Forms.Form9.Close()
                        Catch ex As Exception

                        End Try
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Else

                ' Without preset winners, only the normal remaining names count toward the pool.
                ShowMingDanShengYuBuNeiDing(MingDanShu)
                If GunDongShuJuArr.Length <> 1 Then
                    ReDim Preserve GunDongShuJuArr(0 To GunDongShuJuArr.Length - 2)
                    ReDim Preserve GunDongShuJuIMGArr(0 To GunDongShuJuIMGArr.Length - 2)
                End If
                If ChuJiangFangShi = True Then
                    '名单中人员不够 即停止抽奖
                    If MeiPingXianShi > ZhengChangChouShengYuInt Then
                        MsgBox("当前奖项抽奖名单数据，少于中奖数据！" & vbCrLf & vbCrLf & "检查一下抽奖数据。" & vbCrLf & vbCrLf & "请增加抽奖名单数据，或减少奖项中奖数量。" & vbCrLf & vbCrLf & LianXi)
                        ChouJiangKaiGuan = True
                        Try
                            My.Forms.Form9.Close()
                        Catch ex As Exception

                        End Try
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If

            ' JXAdd runs only after the pool and layout values above are set.
            JXAdd()

            Try
                SoundPlayer.Stop()
            Catch ex As Exception

            End Try
            Try
                StopMidi()
            Catch ex As Exception

            End Try
            ' Any playing sound and MIDI are stopped first, so only the scrolling music plays.
            ' Stop failures are ignored.
            PlayMidiFileLoop(MusicGunDong)
            Zhong()
            ' Timer1 drives the scrolling. It is enabled only after Zhong has run.
            Timer1.Enabled = True
            JiangXiangAdd = True
            ' Q8BooleanLX is set only on a prize's first round.
            If DangQianJiangXiangLunShu = 0 Then
                Q8BooleanLX = True
            End If
            DangQianJiangXiangLunShu = DangQianJiangXiangLunShu + 1

            ' This is a ceiling division on the configured per-screen count, not the reduced
            ' MeiPingXianShi, so the total stays fixed. For 10 winners at 4 per screen, 10\4 = 2
            ' plus 1 gives 3 rounds.
            DangQianJiangXiangZongLunShu = (JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) \ MeiPingXianShiArr(DangQianJiangXiang))
            If (JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) Mod MeiPingXianShiArr(DangQianJiangXiang)) <> 0 Then
                DangQianJiangXiangZongLunShu = DangQianJiangXiangZongLunShu + 1
            End If
            ' YiChouWanJiang keeps the prize's id, and YiChouWanJiangId keeps its array index.
            YiChouWanJiang = JiangXiangIdArr(DangQianJiangXiang)
            YiChouWanJiangId = DangQianJiangXiang

            LZhuangTai.Text = "正在抽取【" & JiangXiangNameArr(DangQianJiangXiang) & "】，本轮抽" & MeiPingXianShi & "名（第" & DangQianJiangXiangLunShu & "轮/共" & DangQianJiangXiangZongLunShu & "轮" & "，已抽取" & DangQianJiangXiangZhongJiangRenShu & "名/共" & JiangXiangZhongJiangRenShuArr(DangQianJiangXiang) & "名）"
            ZhuangTaiLeftSub()

            ' This is set only after a round has fully started.
            ChouJiangBaoHuBool = True
        Else
            ' Stop branch: the idle flag comes back and ChaRuBool is set True. ChouJiangBaoHuBool
            ' stays False on this path.
            ChouJiangKaiGuan = True
            ChouJiangBaoHuBool = False
            ChaRuBool = True
            '停止抽奖
            Try
                SoundPlayer.Stop()
            Catch ex As Exception

            End Try
            Try
                StopMidi()
            Catch ex As Exception

            End Try

            ' IsJXText runs on Panel1's controls before the start image is restored.
            IsJXText(Panel1.Controls)
            Try
                Dim img As Image
                Dim bmp As Image = Image.FromFile(KaiShiTu)
                img = New Bitmap(bmp)
                bmp.Dispose()
                PanelButton.BackgroundImage = img
            Catch ex As Exception
            End Try
        End If

    End Sub

End Class
