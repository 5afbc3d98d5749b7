' Runs an on-screen random draw. Timer1_Tick keeps filling BianHua, and BianHuaIMG in image mode,
' with random picks from ChouJiangMingDanArr or GunDongShuJuArr, then calls IsJXText to push them
' into the "JX_..." labels and "JXIMG_..." picture boxes in Panel1. Zhong takes MeiPingXianShi
' entries off the end of the preset or remaining pools into ZhongArr, ZhongArrId and ZhongIMGArr.
' Once ChouJiangKaiGuan is True, IsJXText shows those results instead of the rolling values.
' Controls are matched by their "_"-separated names, so any layout code must keep that naming.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    '滚动的数据
    '图片方式抽奖名单
    '图片方式用于查找抽奖人员根据用户名所在位置的数组
    '剩余的

    '正在变化的
    Public Sub IsPMDText(ByVal objs As Control.ControlCollection, ByVal objsFont As Font, ByVal objsColor As Color)
        ' Any exception ends the loop silently, leaving the remaining controls unstyled.
        Try
            For Each c As Control In objs
                If TypeOf c Is Label Then
                    Dim CNameArr()
                    CNameArr = Split(c.Name, "_")
                    If CNameArr(0) = "PMD" Then
                        c.Font = objsFont
                        c.ForeColor = objsColor
                    End If
                    ' This runs for every label, not only "PMD" ones, so Panel2 ends up as tall as
                    ' the last label in the collection.
                    If PaoMaDengFangXiang Then
                        Panel2.Height = c.Height
                    End If
                End If
            Next c
        Catch err As Exception
        End Try
    End Sub
    Public Sub ChouJiangPanDuan()
        ' The empty branches mean ChouJiang is called only when neither Panel3 nor Panel6 is
        ' visible.
        If Panel3.Visible = True Then

        ElseIf Panel6.Visible = True Then

        Else
            ChouJiang()
        End If
    End Sub

    Public Sub IsJXText(ByVal objs As Control.ControlCollection)
        Try
            Dim BianHuaArr()
            For Each c As Control In objs
                If TypeOf c Is Label Then
                    Dim CNameArr()

                    CNameArr = Split(c.Name, "_")
                    If CNameArr(0) = "JX" Then
                        ' CNameArr(1) is the slot index, so slots at or beyond MeiPingXianShi are
                        ' left unchanged.
                        If CNameArr(1) < MeiPingXianShi Then
                            If ChouJiangKaiGuan = False Then
                                ' Each entry is one record whose fields are joined by "÷≡√":
                                ' rolling picks are shown before the draw result, ZhongArr entries
                                ' after it.
                                BianHuaArr = Split(BianHua(CNameArr(1)), "÷≡√")
                            Else
                                BianHuaArr = Split(ZhongArr(CNameArr(1)), "÷≡√")
                            End If
                            If WenOrImg = True Then

                                ' Only the column-0 label triggers the update, and it rewrites
                                ' every column label "JX_i_n" of the row by name, so each row is
                                ' refreshed once per pass.
                                If CNameArr(2) = 0 Then
                                    ' With xhBool, field 0 is skipped and columns start at 1, so
                                    ' the masked column is YinCangHaoMaWeiLie + 1; for example, a
                                    ' value of 2 masks label column 3.
                                    If xhBool = True Then
                                        For n = 1 To UBound(zdArr) Step 1
                                            If YinCangHaoMaWei Then
                                                If YinCangHaoMaWeiLie + 1 = n Then
                                                    CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = LenC(BianHuaArr(n))
                                                Else
                                                    CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = BianHuaArr(n)
                                                End If
                                            Else
                                                CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = BianHuaArr(n)
                                            End If
                                        Next
                                    Else

                                        For n = 0 To UBound(zdArr) Step 1
                                            If YinCangHaoMaWei Then
                                                If YinCangHaoMaWeiLie = n Then
                                                    CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = LenC(BianHuaArr(n))
                                                Else
                                                    CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = BianHuaArr(n)
                                                End If
                                            Else
                                                CType(Panel1.Controls(CNameArr(0) & "_" & CNameArr(1) & "_" & n), Label).Text = BianHuaArr(n)
                                            End If
                                        Next
                                    End If

                                End If

                            Else

                                ' With a single label per slot, xhBool picks field 1 instead of
                                ' field 0, and masking then applies to that whole text.
                                If xhBool = True Then
                                    c.Text = BianHuaArr(1)
                                Else
                                    c.Text = BianHuaArr(0)
                                End If
                                If YinCangHaoMaWei = True Then
                                    c.Text = LenC(c.Text)
                                End If
                            End If
                        End If
                    End If
                End If
                If WenOrImg = False Then
                    If TypeOf c Is PictureBox Then
                        Dim cc As PictureBox
                        cc = c
                        Dim CNameArr()
                        CNameArr = Split(c.Name, "_")
                        If CNameArr(0) = "JXIMG" Then
                            If CNameArr(1) < MeiPingXianShi Then
                                If ChouJiangKaiGuan = False Then
                                    Try
                                        ' The stored path is appended to Application.StartupPath.
                                        ' The image is copied into a new Bitmap and the loaded one
                                        ' disposed, so the file on disk is not kept open.
                                        Dim theImage As Image = Image.FromFile(Application.StartupPath & BianHuaIMG(CNameArr(1)))
                                        Dim theBitmap As Bitmap = New Bitmap(theImage)
                                        theImage.Dispose()
                                        SetBoxImage(cc, theBitmap)
                                    Catch ex As Exception
                                        Try
                                            ' Any load failure shows the error.png placeholder; if
                                            ' that also fails, the box keeps its current image.
                                            SetBoxImage(cc, LoadImageCopy(Application.StartupPath & "/images/sys/error.png"))
                                        Catch ex2 As Exception
                                        End Try
                                    End Try
                                Else
                                    Try
                                        Dim theImage As Image = Image.FromFile(Application.StartupPath & ZhongIMGArr(CNameArr(1)))
                                        Dim theBitmap As Bitmap = New Bitmap(theImage)
                                        theImage.Dispose()
                                        SetBoxImage(cc, theBitmap)
                                    Catch ex As Exception
                                        Try
                                            SetBoxImage(cc, LoadImageCopy(Application.StartupPath & "/images/sys/error.png"))
                                        Catch ex2 As Exception
                                        End Try
                                    End Try

                                End If
                            End If
                        End If
                    End If
                End If

            Next c
        Catch err As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Replaces characters at 1-based positions YinCangHaoMaWeiSart to YinCangHaoMaWeiEnd with "*".
    ''' For example, "13812345678" with 4 and 7 gives "138****5678". Positions past the end of the
    ''' text are simply ignored.
    ''' </summary>
    Private Function LenC(ByVal ps As String)
        Dim VZ As String = ""
        For i = 1 To Len(ps) Step 1
            If i >= YinCangHaoMaWeiSart And i <= YinCangHaoMaWeiEnd Then
                VZ = VZ & "*"
            Else
                VZ = VZ & Mid(ps, i, 1)
            End If
        Next
        LenC = VZ
    End Function
    Private Sub SetBoxImage(ByVal box As PictureBox, ByVal img As Image)
        ' The new image is assigned before the old one is disposed, so the box never paints a
        ' disposed image. Passing the image it already holds skips disposal.
        Dim old As Image = box.Image
        box.Image = img
        If old IsNot Nothing AndAlso old IsNot img Then old.Dispose()
    End Sub
    Private Function LoadImageCopy(ByVal path As String) As Image
        ' Using disposes the loaded source once the independent Bitmap copy exists.
        Using src As Image = Image.FromFile(path)
            Return New Bitmap(src)
        End Using
    End Function
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick


        Try
            Dim SJ As Integer
            SJ = 0
            ' Resizes to exactly MeiPingXianShi slots while keeping earlier values, so a failed
            ' pick below leaves the previous value in place.
            ReDim Preserve BianHua(MeiPingXianShi - 1)
            ReDim Preserve BianHuaIMG(MeiPingXianShi - 1)
            For i = 0 To MeiPingXianShi - 1 Step 1
                ' GunDongFangShiBool chooses between the draw list and the separate rolling list
                ' as the source pool.
                If GunDongFangShiBool = True Then
                    Try
                        Randomize()
                        ' Gives a uniform index from 0 to UBound. For example, UBound 9 gives
                        ' Int(10 * Rnd()) in 0..9. Slots can repeat the same pick, and an empty
                        ' pool throws an exception that is swallowed.
                        SJ = Int((UBound(ChouJiangMingDanArr) - 0 + 1) * Rnd() + 0)
                        BianHua(i) = ChouJiangMingDanArr(SJ)
                        If WenOrImg = False Then
                            BianHuaIMG(i) = ChouJiangMingDanIMGArr(SJ)
                        End If
                    Catch ex As Exception
                    End Try
                Else


                    Try
                        Randomize()
                        SJ = Int((UBound(GunDongShuJuArr) - 0 + 1) * Rnd() + 0)
                        BianHua(i) = GunDongShuJuArr(SJ)
                        If WenOrImg = False Then
                            BianHuaIMG(i) = GunDongShuJuIMGArr(SJ)
                        End If
                    Catch ex As Exception
                    End Try
                End If

            Next
            ' The labels are refreshed only after all slots are filled for this tick.
            IsJXText(Panel1.Controls)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first path containing "\id." or "/id.". For example, id "17" matches
    ''' "...\17.jpg" but not "...\117.jpg". Without a match, it falls back to the error.png
    ''' placeholder.
    ''' </summary>
    Public Function ZhongIMGSub(ByVal IdStr As String)
        Dim S As Integer
        S = 0
        Dim SftStr As String
        For S = 0 To UBound(ChouJiangMingDanIMGAllArr) Step 1
            If InStr(ChouJiangMingDanIMGAllArr(S), "\" & IdStr & ".") <> 0 Or InStr(ChouJiangMingDanIMGAllArr(S), "/" & IdStr & ".") <> 0 Then
                SftStr = ChouJiangMingDanIMGAllArr(S)
                Return SftStr
            End If
        Next S
        SftStr = Application.StartupPath & "/images/sys/error.png"
        Return SftStr
    End Function
    Public Sub Zhong()
        ' Clears ChouJiangBaoHuBool before any entries are taken.
        ChouJiangBaoHuBool = False
        Dim shuju As String
        Randomize()
        ' The three result arrays are parallel and sized to one slot per displayed winner.
        ReDim Preserve ZhongArr(MeiPingXianShi - 1)
        ReDim Preserve ZhongArrId(MeiPingXianShi - 1)
        ReDim Preserve ZhongIMGArr(MeiPingXianShi - 1)
        shuju = "^"
        ' Each slot takes the last element of a pool and shrinks that pool by one, so a drawn
        ' entry cannot be drawn again. Text, id and image arrays shrink together, even in text
        ' mode, to keep their indexes aligned.
        For i = 0 To MeiPingXianShi - 1 Step 1
            If NeiDingBol = True Then
                ' When NeiDingBol is set, NeiDingDangZhongArr is used first, then NeiDingZhongArr,
                ' then the remaining list.
                If NeiDingDangZhongArr.Length > 0 Then
                    ZhongArr(i) = NeiDingDangZhongArr(UBound(NeiDingDangZhongArr))
                    ZhongArrId(i) = NeiDingDangZhongArrId(UBound(NeiDingDangZhongArrId))
                    If WenOrImg = False Then
                        ZhongIMGArr(i) = NeiDingDangZhongImgArr(UBound(NeiDingDangZhongImgArr))
                    End If

                    ' Shrinking a one-element array gives an upper bound of -1, that is, an empty
                    ' array, so the Length check above then moves on to the next pool.
                    ReDim Preserve NeiDingDangZhongArr(UBound(NeiDingDangZhongArr) - 1)
                    ReDim Preserve NeiDingDangZhongArrId(UBound(NeiDingDangZhongArrId) - 1)
                    ReDim Preserve NeiDingDangZhongImgArr(UBound(NeiDingDangZhongImgArr) - 1)
                ElseIf NeiDingZhongArr.Length > 0 Then
                    ZhongArr(i) = NeiDingZhongArr(UBound(NeiDingZhongArr))
                    ZhongArrId(i) = NeiDingZhongArrId(UBound(NeiDingZhongArrId))
                    If WenOrImg = False Then
                        ZhongIMGArr(i) = NeiDingZhongImgArr(UBound(NeiDingZhongImgArr))
                    End If
                    ReDim Preserve NeiDingZhongArr(UBound(NeiDingZhongArr) - 1)
                    ReDim Preserve NeiDingZhongArrId(UBound(NeiDingZhongArrId) - 1)
                    ReDim Preserve NeiDingZhongImgArr(UBound(NeiDingZhongImgArr) - 1)
                Else
                    ZhongArr(i) = ChouJiangMingDanShengYuArr(UBound(ChouJiangMingDanShengYuArr))
                    ZhongArrId(i) = ChouJiangMingDanShengYuArrId(UBound(ChouJiangMingDanShengYuArrId))
                    If WenOrImg = False Then
                        ZhongIMGArr(i) = ChouJiangMingDanShengYuIMGArr(UBound(ChouJiangMingDanShengYuIMGArr))
                    End If

                    ReDim Preserve ChouJiangMingDanShengYuArr(UBound(ChouJiangMingDanShengYuArr) - 1)
                    ReDim Preserve ChouJiangMingDanShengYuArrId(UBound(ChouJiangMingDanShengYuArrId) - 1)
                    ReDim Preserve ChouJiangMingDanShengYuIMGArr(UBound(ChouJiangMingDanShengYuIMGArr) - 1)
                End If
            Else
                ' Nothing checks for an empty remaining list here; indexing it at -1 throws an
                ' exception to the caller.
                ZhongArr(i) = ChouJiangMingDanShengYuArr(UBound(ChouJiangMingDanShengYuArr))
                ZhongArrId(i) = ChouJiangMingDanShengYuArrId(UBound(ChouJiangMingDanShengYuArrId))
                If WenOrImg = False Then
                    ZhongIMGArr(i) = ChouJiangMingDanShengYuIMGArr(UBound(ChouJiangMingDanShengYuIMGArr))
                End If

                ReDim Preserve ChouJiangMingDanShengYuArr(UBound(ChouJiangMingDanShengYuArr) - 1)
                ReDim Preserve ChouJiangMingDanShengYuArrId(UBound(ChouJiangMingDanShengYuArrId) - 1)
                ReDim Preserve ChouJiangMingDanShengYuIMGArr(UBound(ChouJiangMingDanShengYuIMGArr) - 1)
            End If
        Next
        ' The arrays now hold MeiPingXianShi + 1 elements, and the last one stays Nothing.
        ' IsJXText only reads indexes below MeiPingXianShi.
        ReDim Preserve ZhongArr(MeiPingXianShi)
        ReDim Preserve ZhongArrId(MeiPingXianShi)
        ReDim Preserve ZhongIMGArr(MeiPingXianShi)
    End Sub

    Public Sub EditQNBase(ByVal Q As String, ByVal QZhi As String)


        Dim cnn As OleDbConnection = New OleDbConnection
        cnn.ConnectionString = DB_CnStr()
        ' The connection is opened before the Try block, so a failed Open skips the Finally block.
        cnn.Open()
        Try
        Dim Sql As String
        Dim ms As OleDbCommand = New OleDbCommand
        ' Only the row with q0 = 1 is updated. The column name is placed in brackets, while the
        ' value is bound as a positional parameter.
        Sql = "update qnbase set [" & Q & "]=? where [q0]=1"
        ms = New OleDbCommand(Sql, cnn)
        ' A Nothing value is stored as an empty string.
        ms.Parameters.AddWithValue("?", If(QZhi, ""))
        ms.ExecuteNonQuery()
        Finally
        ' Finally closes the connection even when ExecuteNonQuery throws.
        cnn.Close()
        End Try
        cnn = Nothing

    End Sub
    Public Sub ZhuangTaiLeftSub()
        If ZhuangTaiLeft = "" Then
            ' Centres the label only when ZhuangTaiLeft is empty. For example, a form width of 800
            ' and a label width of 200 give Left = 300.
            LZhuangTai.Left = (Me.Width - LZhuangTai.Width) / 2
        End If
    End Sub
End Class
